using System;
using System.Globalization;
using System.IO;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// Appends a line to the given log file in the given folder under the front end's logs.
        /// </summary>
        public static void LogMessage(string message, string fileName, string folder)
        {
            try
            {
                Directory.CreateDirectory(Path.Combine(LogBasePath, folder));
            }
            catch (IOException ex)
            {
                Infrastructure.Logger.WriteLog(ex.Message);
                return;
            }
            AppendLine(Path.Combine(folder, fileName), DateTime.Now.ToString("HH:mm:ss.fff", CultureInfo.InvariantCulture) + "|" + message);
        }

        /// <summary>The decimals of a scrip for a module and segment: those of the scrip.</summary>
        public static int GetDecimal(long scripCode, int moduleId, string segment)
        {
            return GetDecimal(scripCode);
        }
    }
}
