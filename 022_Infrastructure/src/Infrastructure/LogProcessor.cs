/*
 * Queues log messages from any thread and hands them one at a time to a pluggable ILogger on a
 * dedicated background thread. LogProcessor is a singleton created on first access, and that
 * creation reads the error-log switch unless the process is the excluded one. A caller assigns
 * CurrentLogger, which passes the switch on, and then calls StartLogger; until then Logging is
 * false and WriteLog drops messages. StopLogger completes the queue, ends the worker loop and
 * stops the logger.
 */
using System;
using System.Collections.Concurrent;
using System.Configuration;
using System.Diagnostics;
using System.Threading;
using Resources;

namespace Infrastructure
{
    public class LogProcessor
    {
        bool gblnErrorLoggingEnabled;
        public bool Logging;

        ILogger mobjCurrentLogger;
        bool mblnIsShutDown = false;

        Thread mThreadLogDebugMessages;
        BlockingCollection<Tuple<bool, string, System.DateTime>> mBlockingCollectionForLogProcess;

        public ILogger CurrentLogger
        {
            get { return mobjCurrentLogger; }

            // Every assignment runs InitializeLogger, so assigning the same logger twice
            // initializes it twice; an exception from it propagates after the field is already
            // set.
            set
            {
                mobjCurrentLogger = value;
                CurrentLogger.InitializeLogger(gblnErrorLoggingEnabled);
            }
        }

        LogProcessor()
        {
            Initialize();
        }

        public static LogProcessor GetInstance
        {
            get { return LogProcessorHolder.GetInstance; }
        }

        private void Initialize()
        {
            // For the excluded process the switch is never read and stays false.
            if (!IsExecutedProcess())
            {
                gblnErrorLoggingEnabled = IsLoggEnabled();
            }
        }

        private static bool IsExecutedProcess()
        {
            // The name is trimmed and upper-cased before an exact comparison, so the table entry
            // must be upper-case to match.
            if (Process.GetCurrentProcess().ProcessName.Trim().ToUpper() == StringTable.ExcludedProcessName())
                return true;
            return false;
        }

        private bool IsLoggEnabled()
        {
            var lObjReaderAppSetting = new AppSettingsReader();
            // A missing or unreadable setting leaves error logging off, as TraceLogger's own settings
            // keep their defaults; a throw here failed the singleton and every later log call.
            try
            {
                return (bool)lObjReaderAppSetting.GetValue(StringTable.ErrorLogKey(), typeof(bool));
            }
            catch (InvalidOperationException)
            {
                return false;
            }
        }

        public void StartLogger(bool startForceFull = false)
        {
            // Without a logger nothing starts and Logging stays false. The queue and worker are
            // created before Logging is set, so a WriteLog that passes its Logging check always
            // finds a queue.
            if (CurrentLogger != null)
            {
                mblnIsShutDown = false;
                StartLogDebugMsgToFileThread();
                CurrentLogger.StartLogger(startForceFull);
                Logging = true;
            }
        }

        public void StopLogger()
        {
            try
            {
                mblnIsShutDown = true;

                try
                {
                    // Completing the queue makes a Take blocked on an empty queue throw, so the
                    // worker can re-check the shutdown flag and exit.
                    mBlockingCollectionForLogProcess.CompleteAdding();
                }
                catch
                {
                }

                try
                {
                    if (CurrentLogger != null)
                        CurrentLogger.StopLogger();
                }
                catch
                {
                }
                Logging = false;
            }
            catch
            {
            }
        }

        /// <summary>
        /// The queue exists only after StartLogger has run.
        /// </summary>
        public int LoggerQueueSize()
        {
            return mBlockingCollectionForLogProcess.Count;
        }

        internal void WriteLog(string pstrMessage, bool pblnRaiseThisMessageAsAlert)
        {
            // Messages are stamped with the local time when they are queued, not when they are
            // written.
            if (Logging && !mBlockingCollectionForLogProcess.IsCompleted)
                mBlockingCollectionForLogProcess.Add(new Tuple<bool, string, System.DateTime>(pblnRaiseThisMessageAsAlert, pstrMessage, DateTime.Now));
        }

        private void StartLogDebugMsgToFileThread()
        {
            // Each start gets a fresh queue, so completion left by an earlier StopLogger does not
            // block new writes.
            mBlockingCollectionForLogProcess = new BlockingCollection<Tuple<bool, string, DateTime>>();
            mThreadLogDebugMessages = new Thread(new ThreadStart(LogDebugMsgToFile));
            mThreadLogDebugMessages.Name = StringTable.LoggerThreadName();
            // A background thread does not keep the process alive at exit.
            mThreadLogDebugMessages.IsBackground = true;
            mThreadLogDebugMessages.Priority = ThreadPriority.BelowNormal;
            mThreadLogDebugMessages.Start();
        }

        private void LogDebugMsgToFile()
        {
            try
            {
                Tuple<bool, string, DateTime> lObjDebugMessage = null;

                while (!mblnIsShutDown)
                {
                    try
                    {
                        if (!mBlockingCollectionForLogProcess.IsCompleted)
                        {
                            // Take blocks until an item arrives or the queue is completed; in the
                            // latter case it throws, the catch swallows it and the loop re-checks
                            // mblnIsShutDown.
                            lObjDebugMessage = mBlockingCollectionForLogProcess.Take();
                            CurrentLogger.ProcessMessage(lObjDebugMessage);
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// The static constructor runs once, on first access to GetInstance, and the runtime
        /// serializes it, so every caller gets the same instance.
        /// </summary>
        [Serializable]
        private class LogProcessorHolder
        {
            private static LogProcessor mobjInstance;

            static LogProcessorHolder()
            {
                mobjInstance = new LogProcessor();
            }

            public static LogProcessor GetInstance
            {
                get { return mobjInstance; }
            }
        }
    }
}
