/*
 * Static WriteLog calls pass messages to one lazily created LogProcessor, which stamps each with
 * the local time and queues it only while logging is running. StartLogger makes a fresh blocking
 * queue and a below-normal-priority background thread that takes each message and hands it to the
 * assigned ILogger. StopLogger marks the queue complete and stops that logger. CurrentLogger must
 * be set before StartLogger, which does nothing while it is null, and setting it passes in the
 * enabled flag read from app settings; that flag stays false under the NUnit agent process.
 */
using System;
using System.Collections.Concurrent;
using System.Configuration;
using System.Diagnostics;
using System.Linq;
using System.Threading;

namespace CommonFrontEnd.Infrastructure
{
    [Serializable]
    public class Logger
    {
        public static void WriteLog(string pstrMessage)
        {
            Logger.WriteLog(pstrMessage, false);
        }
        public static void WriteLog(string pstrMessage, bool pblnRaiseAlert)
        {
            LogProcessor.GetInstance.AddLog(pstrMessage, pblnRaiseAlert);
        }
    }

    public class LogProcessor
    {
        private bool _shouldLog = false;

        public bool Logging = false;

        private ILogger _currentLogger;

        public ILogger CurrentLogger
        {
            get { return _currentLogger; }
            // Initializes the new logger at once with the flag computed when the singleton was
            // built, so reassigning it does not re-read the settings.
            set { _currentLogger = value; CurrentLogger.InitializeLogger(_shouldLog); }
        }
        private LogProcessor()
        {
            InitializeLogger();
        }

        public static LogProcessor GetInstance
        {
            get { return Nested.Instance; }
        }

        void InitializeLogger()
        {
            // Under the test runner the flag keeps its default of false.
            if (!IsTestMode())
            {
                _shouldLog = IsLoggingEnabled();
            }
        }

        #region Helpers

        private static bool IsTestMode()
        {
            if (System.Diagnostics.Process.GetCurrentProcess().ProcessName.Trim().ToUpper() == "NUNIT-AGENT") return true;
            else return false;
        }
        private bool IsLoggingEnabled()
        {
            var appSettingReader = new AppSettingsReader();
            // The key must hold a value convertible to bool; AppSettingsReader throws if the key
            // is missing or the conversion fails.
            return (bool)appSettingReader.GetValue("IsLoggingEnabled", typeof(bool));
        }
        #endregion
        //Logger Services
        public void StartLogger(bool startForceFull = false)
        {
            if (CurrentLogger != null)
            {
                // The done flag is cleared before the worker starts, or its loop would exit at
                // once; the queue is rebuilt on each start, so a queue completed by StopLogger is
                // not reused.
                _LoggerQueueDone = false;
                StartLoggerQueue();
                CurrentLogger.StartLogger(startForceFull);
                Logging = true;
            }
        }

        public void StopLogger()
        {
            try
            {
                _LoggerQueueDone = true;
                try
                {
                    // Completing the queue makes later AddLog calls skip it and lets a Take that
                    // is blocked on an empty queue end; any error here is swallowed so the logger
                    // still gets stopped.
                    msgs.CompleteAdding();
                }
                catch { }
                try
                {
                    if (CurrentLogger != null) CurrentLogger.StopLogger();
                }
                catch { }
                Logging = false;
            }
            catch { }
        }
        public int LoggerQueueSize()
        {
            return msgs.Count;
        }

        internal void AddLog(string message, bool pblnRaiseAlert)
        {
            // Logging is checked first, so calls made before StartLogger never touch the queue;
            // IsCompleted drops messages after stop.
            if (Logging && !msgs.IsCompleted)
                msgs.Add(new Tuple<bool, string, DateTime>(pblnRaiseAlert, message, DateTime.Now));
        }


        #region Threading
        bool _LoggerQueueDone;
        Thread _LoggerThread;
        /// <summary>
        /// Item1 is the alert flag, Item2 the text, Item3 the time the message was queued.
        /// </summary>
        BlockingCollection<Tuple<bool, string, DateTime>> msgs = null;
        private void StartLoggerQueue()
        {
            msgs = new BlockingCollection<Tuple<bool, string, DateTime>>();
            _LoggerThread = new Thread(new ThreadStart(ProcessLogMessages));
            _LoggerThread.Name = "buzlog";
            // As a background thread it does not keep the process alive at exit.
            _LoggerThread.IsBackground = true;
            _LoggerThread.Priority = ThreadPriority.BelowNormal;
            _LoggerThread.Start();
        }

        private void ProcessLogMessages()
        {
            try
            {
                Tuple<bool, string, DateTime> messageToLog = null;

                // Runs until StopLogger sets the done flag; Take blocks while the queue is empty,
                // and errors from Take or ProcessMessage are swallowed so one failure does not end
                // the thread.
                while (!_LoggerQueueDone)
                {
                    try
                    {
                        if (!msgs.IsCompleted)
                        {
                            messageToLog = msgs.Take();
                            CurrentLogger.ProcessMessage(messageToLog);
                        }
                    }
                    catch (Exception)
                    {
                    }
                }

            }
            catch { };
        }
        #endregion
        #region Nested type holding Singleton instance
        [Serializable]
        class Nested
        {
            // Explicit static constructor to tell C# compiler
            // not to mark type as beforefieldinit
            static Nested()
            {
            }
            /// <summary>
            /// Built by static initialization on the first read of GetInstance, so the app settings
            /// are read at that moment.
            /// </summary>
            internal static readonly LogProcessor Instance =
                new LogProcessor();
        }
        #endregion
    }
}
