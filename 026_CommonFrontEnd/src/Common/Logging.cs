using System;
using System.Globalization;
using System.IO;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The logs that the processors write under a file name of their own: one line a message,
    /// with the time and the message's category.
    /// </summary>
    public static class Logging
    {
        private static readonly object fileLock = new object();

        public static void WriteLog(string message, string category, string fileName)
        {
            try
            {
                Directory.CreateDirectory(CommonFunctions.LogBasePath);
                lock (fileLock)
                    File.AppendAllText(Path.Combine(CommonFunctions.LogBasePath, fileName),
                        string.Join(",", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), category, message) + Environment.NewLine);
            }
            catch (IOException ex)
            {
                Infrastructure.Logger.WriteLog(ex.Message);
            }
        }
    }
}
