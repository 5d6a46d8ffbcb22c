/*
 * Writes log messages to text files through System.Diagnostics.Trace listeners, acting as the
 * ILogger that LogProcessor drives. It is a singleton whose working methods can be reached only
 * through the ILogger interface. InitializeLogger stores the error-log flag, reads the threshold
 * setting, creates the trace folder with its archive and start subfolders under the working
 * directory, and deletes old files. StartLogger then registers a start-file listener and, when
 * error logging is on or the start is forced, an error-file listener. ProcessMessage writes to
 * those listeners by name, and StopLogger closes them and empties the listener collection.
 */
using System;
using System.IO;
using System.Diagnostics;
using System.Configuration;
using System.Linq;
using Resources;

namespace Infrastructure
{
    [Serializable()]
    public class TraceLogger : ILogger
    {
        readonly static string TRACE_FILE_PATH = StringTable.TraceFolder();
        readonly static string TRACE_ARCHIVE_PATH = StringTable.ArchiveFolder();
        readonly static string TRACE_PROPERTIES_PATH = StringTable.StartFolder();

        internal const string START_TRACE_FILE_NAME = "StartTrace";
        internal const string TRACE_ALERT_FILE_NAME = "StartTrace_Alert";

        private string mstrTraceFileName = null;
        /// <summary>
        /// The getter returns the set name when it is not blank. Otherwise it builds an
        /// archive-folder path stamped with the current time, so each read can give a different
        /// name. The setter stamps the time once, so that name stays fixed. Both are relative to
        /// the working directory, which StartLogger prepends.
        /// </summary>
        public string TRACE_FILE_NAME
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(mstrTraceFileName))
                {
                    return mstrTraceFileName;
                }
                return TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH + StringTable.NameSeparator() +
                    DateTime.Now.ToString(StringTable.FileDateFormat()) + StringTable.FileExtension();
            }
            set
            {
                mstrTraceFileName = TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH + StringTable.PathSeparator() + value + StringTable.NameSeparator() +
                    DateTime.Now.ToString(StringTable.FileDateFormat()) + StringTable.FileExtension();
            }
        }

        string mstrThresholdKey = StringTable.ThresholdKey();
        /// <summary>
        /// This default stays when the setting is missing or fails to convert, because
        /// ReadProperties swallows the error.
        /// </summary>
        long mlonThresholdValue = 5000000;
        /// <summary>
        /// Built when the singleton is constructed, so the start file's timestamp stays fixed for
        /// the life of the process.
        /// </summary>
        string mstrStartFileName = TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_PROPERTIES_PATH + StringTable.PathSeparator() +
                                                                TRACE_PROPERTIES_PATH + StringTable.NameSeparator() +
                                                                DateTime.Now.ToString(StringTable.FileDateFormat()) + StringTable.FileExtension();

        public bool Logging;
        string mstrLogSeparator = StringTable.LogSeparator();

        bool gblnErrorLoggingEnabled;

        /// <summary>
        /// Private, so the only instance is the one the holder creates.
        /// </summary>
        TraceLogger()
        {
        }

        public static TraceLogger GetInstance
        {
            get { return TraceLoggerHolder.GetInstance; }
        }

        void ILogger.InitializeLogger(bool pblnErrorLoggingEnabled)
        {
            gblnErrorLoggingEnabled = pblnErrorLoggingEnabled;
            ReadProperties();
            FolderCreation();
            DeleteStaleFiles();
        }

        private void ReadProperties()
        {
            AppSettingsReader lClsSettings = new AppSettingsReader();

            try
            {
                mlonThresholdValue = Convert.ToInt64(lClsSettings.GetValue(mstrThresholdKey, typeof(long)));
            }
            catch
            {
            }
        }

        private void FolderCreation()
        {
            // These calls are not wrapped in a try, so a failure here propagates out of
            // InitializeLogger and out of the LogProcessor.CurrentLogger setter.
            if (!Directory.Exists(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH);

            if (!Directory.Exists(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH);

            if (!Directory.Exists(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_PROPERTIES_PATH))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_PROPERTIES_PATH);
        }

        private void DeleteStaleFiles()
        {
            // Any exception stops this folder's pass and leaves its remaining files; the
            // start-folder pass below runs regardless.
            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_ARCHIVE_PATH))
                {
                    DirectoryInfo lClsDirectoryInfo = new DirectoryInfo(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() +
                                                            TRACE_ARCHIVE_PATH);
                    var lLstFiles = lClsDirectoryInfo.GetFiles();

                    // Only dates are compared: run on the 10th, this deletes archive files created
                    // on the 5th or earlier.
                    var lDtmDate = DateTime.Now.AddDays(-5);
                    var lLstInfo = lLstFiles.Where(m => m.CreationTime.Date <= lDtmDate.Date).Select(m => m.FullName);

                    foreach (var lStrFileName in lLstInfo)
                    {
                        // Attributes are cleared first so that read-only files can be deleted.
                        File.SetAttributes(lStrFileName, FileAttributes.Normal);
                        File.Delete(lStrFileName);
                    }
                }
            }
            catch (Exception)
            {
            }

            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() + TRACE_PROPERTIES_PATH))
                {
                    DirectoryInfo lClsDirectoryInfo = new DirectoryInfo(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_PATH + StringTable.PathSeparator() +
                                                           TRACE_PROPERTIES_PATH);
                    var lLstFiles = lClsDirectoryInfo.GetFiles();

                    // Start files are kept for one month instead of five days.
                    var lDtmDate = DateTime.Now.AddMonths(-1);
                    var lLstInfo = lLstFiles.Where(m => m.CreationTime.Date <= lDtmDate.Date).Select(m => m.FullName);

                    foreach (var lStrFileName in lLstInfo)
                    {
                        File.SetAttributes(lStrFileName, FileAttributes.Normal);
                        File.Delete(lStrFileName);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        void ILogger.StartLogger(bool pblnStartForceFull)
        {
            // The body runs once unless the start is forced, and a forced call adds only the
            // error-file listener and skips the start listener. For example, a first normal start
            // with error logging disabled registers only the start listener, and a later forced
            // start adds the error listener.
            if (!Logging || pblnStartForceFull)
            {
                try
                {
                    TextWriterTraceListener myTextListener;

                    if (!pblnStartForceFull)
                    {
                        myTextListener = null;
                        myTextListener = new TextWriterTraceListener(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + mstrStartFileName);
                        myTextListener.Name = StringTable.StartTraceListenerName();

                        if (!Trace.Listeners.Contains(myTextListener))
                            Trace.Listeners.Add(myTextListener);

                        // AutoFlush makes every write reach the file at once.
                        Trace.AutoFlush = true;
                    }

                    if (gblnErrorLoggingEnabled || pblnStartForceFull)
                    {
                        myTextListener = null;
                        // TRACE_FILE_NAME is read once here, so an unset name gets the timestamp
                        // of this start.
                        myTextListener = new TextWriterTraceListener(Directory.GetCurrentDirectory() + StringTable.PathSeparator() + TRACE_FILE_NAME);
                        myTextListener.Name = StringTable.ErrorLogKey();

                        if (!Trace.Listeners.Contains(myTextListener))
                            Trace.Listeners.Add(myTextListener);

                        Trace.AutoFlush = true;
                    }
                }
                catch
                {
                }
                // Logging is set even when listener creation threw, so a later start that is not
                // forced is skipped.
                Logging = true;
            }
        }

        void ILogger.StopLogger()
        {
            try
            {
                try
                {
                    if (Trace.Listeners[StringTable.ErrorLogKey()] != null)
                        Trace.Listeners[StringTable.ErrorLogKey()].Close();

                    if (Trace.Listeners[StringTable.StartTraceListenerName()] != null)
                        Trace.Listeners[StringTable.StartTraceListenerName()].Close();

                    // Clear removes every listener in the process-wide collection, not only the
                    // two added here.
                    Trace.Listeners.Clear();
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

        void ILogger.ProcessMessage(System.Tuple<bool, string, System.DateTime> pTuple)
        {
            // Item1 is the alert flag. Alerts go to the start file and every message goes to the
            // error file, so an alert is written twice when both listeners exist, and a non-alert
            // is dropped when only the start listener exists.
            if (pTuple.Item1 && Trace.Listeners[StringTable.StartTraceListenerName()] != null)
            {
                // Text containing the marker is written unchanged after the marker separator;
                // other text uses the log separator and has the replaced text substituted.
                if (pTuple.Item2.Contains(StringTable.MessageMarker()))
                    Trace.Listeners[StringTable.StartTraceListenerName()].WriteLine(pTuple.Item3.ToString(StringTable.MessageDateFormat()) + StringTable.MarkerSeparator() + pTuple.Item2);
                else
                    Trace.Listeners[StringTable.StartTraceListenerName()].WriteLine(pTuple.Item3.ToString(StringTable.MessageDateFormat()) + mstrLogSeparator + pTuple.Item2.Replace(StringTable.ReplacedText(), StringTable.ReplacementText()));
            }

            if (Trace.Listeners[StringTable.ErrorLogKey()] != null)
            {
                if (pTuple.Item2.Contains(StringTable.MessageMarker()))
                    Trace.Listeners[StringTable.ErrorLogKey()].WriteLine(pTuple.Item3.ToString(StringTable.MessageDateFormat()) + StringTable.MarkerSeparator() + pTuple.Item2);
                else
                    Trace.Listeners[StringTable.ErrorLogKey()].WriteLine(pTuple.Item3.ToString(StringTable.MessageDateFormat()) + mstrLogSeparator + pTuple.Item2.Replace(StringTable.ReplacedText(), StringTable.ReplacementText()));
            }

            // Flushes every listener, including any that this class did not add.
            Trace.Flush();
        }

        [Serializable]
        private class TraceLoggerHolder
        {
            private static TraceLogger mobjInstance;

            /// <summary>
            /// The instance is created on first access to GetInstance, which also fixes the start
            /// file's timestamp.
            /// </summary>
            static TraceLoggerHolder()
            {
                mobjInstance = new TraceLogger();
            }

            public static TraceLogger GetInstance
            {
                get { return mobjInstance; }
            }
        }
    }
}
