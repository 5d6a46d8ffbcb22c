using System;
using System.Diagnostics;
using BroadcastReceiver;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Writes the exceptions caught by the front end to the error log, through the logger of the
    /// broadcast receiver (ExceptionUtility1).
    /// </summary>
    public static class ExceptionUtility
    {
        /// <summary>
        /// The program file of the running front end, started again by a restart.
        /// </summary>
        public static string ApplicationName
        {
            get { return Process.GetCurrentProcess().MainModule.FileName; }
        }

        /// <summary>
        /// The name of the method that is logging.
        /// </summary>
        public static string MethodName
        {
            get { return new StackFrame(1).GetMethod().Name; }
        }

        public static void LogError(Exception ex, long value = -1, string Msg = "")
        {
            if (value == -1)
                ExceptionUtility1.LogError(ex, -1, Msg);
            else
                ExceptionUtility1.LogError(ex, -1, "Value: " + value + (Msg == "" ? "" : " " + Msg));
        }

        /// <summary>
        /// The time the error was caught is logged with it.
        /// </summary>
        public static void LogError(Exception ex, long value, DateTime time)
        {
            LogError(ex, value, time.ToString());
        }

        /// <summary>
        /// The method that caught the exception is logged with it.
        /// </summary>
        public static void LogError(Exception ex, long value, System.Reflection.MethodBase method)
        {
            LogError(ex, value, method == null ? "" : method.Name);
        }

        /// <summary>
        /// The module and file numbers of the screen that caught the exception are logged with it.
        /// </summary>
        public static void LogError(Exception ex, int module, int file)
        {
            ExceptionUtility1.LogError(ex, module, "File: " + file);
        }

        public static void LogError(string message, int severity, int logType)
        {
            ExceptionUtility1.LogError(null, severity, message);
        }
    }
}
