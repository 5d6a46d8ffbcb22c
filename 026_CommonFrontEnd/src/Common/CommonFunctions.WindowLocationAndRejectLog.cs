using System;
using System.Globalization;
using System.Windows;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// The location-changed commands hand in their window as a command parameter.
        /// </summary>
        public static void SetWindowsLocation(object window) => SetWindowsLocation(window as Window);

        /// <summary>
        /// Appends a request of the back-office link, or the server's refusal of it, to the day's
        /// client-server reject log.
        /// </summary>
        public static void WriteIntoClntSrvRejectLog(string message, string reason, string source)
        {
            AppendLine("ClntSrvReject_" + DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + ".txt",
                string.Join("|", DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture), source, reason, message));
        }
    }
}
