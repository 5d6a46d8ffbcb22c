/*
 * Writes timestamped trace messages to log files under the process's current directory, through a
 * single shared instance that attaches System.Diagnostics trace listeners. Callers are expected to
 * call InitializeLogger first: it records the alert flag, reads a size setting, creates the base,
 * daily and alert folders and prunes old files. StartLogger then registers up to two named file
 * listeners. ProcessMessage writes to whichever of them is registered, and StopLogger closes both
 * and empties the global listener collection. The Logging flag is shared between these calls and
 * stops StartLogger from adding listeners twice unless alert tracing is requested.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Configuration;
using System.Data;
using Utilities;
using BroadcastHelper;

namespace CommonFrontEnd.Infrastructure
{
    [Serializable()]
    public class TraceLogger : ILogger
    {
        /// <summary>
        /// The getter builds the default path again on each read, so the date part follows the
        /// current day. A name that has been set keeps the date it had when it was set. The setter
        /// treats value as a prefix and adds the base folder, the daily folder, the date and ".log"
        /// around it.
        /// </summary>
        public string TRACE_FILE_NAME {
            get { if (!string.IsNullOrWhiteSpace(m_TraceFileName)) return m_TraceFileName; else return TraceBasefolder + "\\" + DailyTraceFolder + "\\" + TRACE_FILE_NAME_PREFIX + DateTime.Now.ToString(FOLDER_DATE_FORMAT) + ".log";; }
            set { m_TraceFileName = TraceBasefolder + "\\" + DailyTraceFolder + "\\" + value + DateTime.Now.ToString(FOLDER_DATE_FORMAT) + ".log"; }
        }
        string m_TraceFileName;
        /// <summary>
        /// These folder names are static, so the instance initializers below, such as
        /// ALERT_TRACE_FILE_NAME, can use them.
        /// </summary>
        static string TraceBasefolder = ConfigKeys.TraceFilesLocation;
        static string DailyTraceFolder = ConfigKeys.DailyTraceFilesFolder;
        static string AlertTraceFolder = ConfigKeys.AlertTraceFilesFolder;
        string BROADCAST_SIZE_CONFIG_KEY = ConfigKeys.MW_PERF_BROADCAST_LONG_LOG_SIZE;
        /// <summary>
        /// Default size, kept when ReadConfig cannot read the setting.
        /// </summary>
        long BROADCAST_SIZE = 5000000;
        /// <summary>
        /// Built once, when the singleton is constructed, so this name keeps that day's date for
        /// the life of the process.
        /// </summary>
        string ALERT_TRACE_FILE_NAME = TraceBasefolder + "\\" + AlertTraceFolder + "\\" + AlertTraceFolder + TRACE_FILE_NAME_PREFIX + DateTime.Now.ToString(FOLDER_DATE_FORMAT) + ".log";
        /// <summary>
        /// Set by StartLogger and cleared by StopLogger. While it is true, a non-alert StartLogger
        /// call does nothing.
        /// </summary>
        public bool Logging = false;
        string separator = ConfigKeys.TRACE_SEPARATOR;
        bool alertTracing;
        #region Singleton Section
        [Serializable()]
        class Nested
        {
            static TraceLogger _instance;
            /// <summary>
            /// The static constructor creates the instance the first time GetInstance is read. The
            /// runtime runs it once, so every caller shares the same object.
            /// </summary>
            static Nested()
            {
                _instance = new TraceLogger();
            }
            public static TraceLogger GetInstance
            {
                get
                {
                    return _instance;
                }
            }
        }
        internal const string TRACE_FILE_NAME_PREFIX = "StartTrace";
        internal const string ALERT_TRACE_FILE_NAME_PREFIX = "StartTrace_Alert";
        private TraceLogger()
        {
        }
        public static TraceLogger GetInstance
        {
            get { return Nested.GetInstance; }
        }

        #endregion
        void ILogger.InitializeLogger(bool aAlertTracing)
        {
            // The stored flag is read again later by StartLogger.
            alertTracing = aAlertTracing;
            ReadConfig();
            CreateTraceFolder();
            DeleteOldTraceFiles();
        }
        void ReadConfig()
        {
            AppSettingsReader configurationAppSettings = new AppSettingsReader();
            try
            {
                // Any failure, such as a missing key or an unconvertible value, is swallowed and
                // the default of 5000000 is kept.
                BROADCAST_SIZE = (Convert.ToInt64(configurationAppSettings.GetValue(BROADCAST_SIZE_CONFIG_KEY, typeof(long))));
            } catch { }
        }
        /// <summary>
        /// <para>Brief : Creates trace folder if does not exists .
        ///Some File I/O</para>  
        /// </summary>
        private void CreateTraceFolder()
        {
            // Each level is checked and created in turn, relative to the current working
            // directory, so the daily and alert folders always end up under the base folder.
            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder);
            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + DailyTraceFolder))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + DailyTraceFolder);
            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + AlertTraceFolder))
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + AlertTraceFolder);
        }
        /// <summary>
        /// Some File I/O
        /// </summary>
        private void DeleteOldTraceFiles()
        {
            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + DailyTraceFolder))
                {

                    DirectoryInfo dir = new DirectoryInfo(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + DailyTraceFolder);
                    // The comparison uses calendar dates. For example, on the 10th, files created
                    // on the 5th or earlier are removed, whatever time they were created.
                    DateTime xDaysOldDate = DateTime.Now.AddDays(-5);

                    var filesToDel = dir.GetFiles().Where(file => file.CreationTime.Date <= xDaysOldDate.Date).Select(file => file.FullName);

                    foreach (var f in filesToDel)
                    {
                        // Resetting the attributes to Normal lets File.Delete remove files marked
                        // read-only.
                        File.SetAttributes(f, FileAttributes.Normal);
                        File.Delete(f);
                    }
                }
            }
            catch (Exception)
            {
            }

            // Each folder has its own try block, so a failure while pruning daily files does not
            // stop alert pruning. An exception partway through a loop does skip the rest of that
            // folder.
            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + AlertTraceFolder))
                {
                    DirectoryInfo dir = new DirectoryInfo(Directory.GetCurrentDirectory() + "\\" + TraceBasefolder + "\\" + AlertTraceFolder);
                    // Alert files are kept for one calendar month rather than five days.
                    DateTime DateDate = DateTime.Now.AddMonths(-1);
                    var filesToDel = dir.GetFiles().Where(file => file.CreationTime.Date <= DateDate.Date).Select(file => file.FullName);

                    foreach (var f in filesToDel)
                    {
                        File.SetAttributes(f, FileAttributes.Normal);
                        File.Delete(f);
                    }
                }
            }
            catch (Exception)
            {
            }

           
        }

        /// <summary>
        /// Starts and adds the listener to the collection.
        /// </summary>
        /// <param name="aAlertTracing"></param>
        void ILogger.StartLogger(bool aAlertTracing)
        {
            // A second call while Logging is true only goes ahead when alert tracing is requested.
            if (Logging == false || aAlertTracing == true)
            {

                try
                {
                    // For a non-alert start, the listener registered under the long-trace name
                    // writes to ALERT_TRACE_FILE_NAME.
                    if (aAlertTracing == false)
                    {
                        TextWriterTraceListener tr1 = null;
                        tr1 = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + ALERT_TRACE_FILE_NAME);
                        tr1.Name = UIProcessOrders.LONG_TRACE_SW_FILE_NAME;
                        if (!Trace.Listeners.Contains(tr1))
                            Trace.Listeners.Add(tr1);

                        Trace.AutoFlush = true;
                    }
                    // The listener registered under the short-trace name is added when either the
                    // flag stored at initialization or this call's argument asks for alert
                    // tracing.
                    if ((alertTracing == true) || (aAlertTracing == true))
                    {
                        TextWriterTraceListener tr1 = null;
                        tr1 = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + TRACE_FILE_NAME);
                        tr1.Name = UIProcessOrders.SHORT_TRACE_SW_FILE_NAME;
                        if (!Trace.Listeners.Contains(tr1))
                            Trace.Listeners.Add(tr1);

                        Trace.AutoFlush = true;
                    }


                }
                catch
                {

                }

                // Logging is set even if creating a listener threw, because the catch above is
                // empty.
                Logging = true;
            }
        }

        /// <summary>
        /// Stops the tracing and removes the listener from the collection.
        /// </summary>
        void ILogger.StopLogger()
        {
            try
            {
                // Listeners are looked up by the names StartLogger gave them. A missing listener
                // is skipped.
                if (Trace.Listeners[UIProcessOrders.SHORT_TRACE_SW_FILE_NAME] != null)
                    Trace.Listeners[UIProcessOrders.SHORT_TRACE_SW_FILE_NAME].Close();

                if (Trace.Listeners[UIProcessOrders.LONG_TRACE_SW_FILE_NAME] != null)
                    Trace.Listeners[UIProcessOrders.LONG_TRACE_SW_FILE_NAME].Close();

                // Clear removes every listener in the global collection, including any that this
                // class did not add.
                Trace.Listeners.Clear();
            }
            catch
            {

            }
            // Logging is reset even if closing failed, so the next StartLogger call will register
            // listeners again.
            Logging = false;
        }

        /// <summary>
        ///  Writes the message to the listener.
        /// </summary>
        /// <param name="tupleTrace"></param>
        void ILogger.ProcessMessage(Tuple<bool, string, DateTime> tupleTrace)
        {
            // Item1 decides whether the long-trace listener receives the message, Item2 is the
            // text and Item3 supplies the timestamp.
            if (tupleTrace.Item1 && Trace.Listeners[UIProcessOrders.LONG_TRACE_SW_FILE_NAME] != null)
            {
                // Text containing this constant is written unchanged after a spacer constant.
                // Other text is joined to the timestamp with the configured separator, and each
                // MESSAGE_SEPARATOR is replaced with MESSAGEFIELD_SEPARATOR.
                if (tupleTrace.Item2.Contains(VX_ENX_Lib.Constants.CONST_WANS_sail_).Equals(true))
                    Trace.Listeners[UIProcessOrders.LONG_TRACE_SW_FILE_NAME].WriteLine(tupleTrace.Item3.ToString(UIProcessOrders.FILE_DATE_TIME_FORMAT) + VX_ENX_Lib.Constants.CONST_Space_spaceSpace + tupleTrace.Item2);
                else
                    Trace.Listeners[UIProcessOrders.LONG_TRACE_SW_FILE_NAME].WriteLine(tupleTrace.Item3.ToString(UIProcessOrders.FILE_DATE_TIME_FORMAT) + separator + tupleTrace.Item2.Replace(CoreConstants.MESSAGE_SEPARATOR, UIProcessOrders.MESSAGEFIELD_SEPARATOR));
            }

            // The short-trace listener receives every message whenever it is registered, whatever
            // Item1 is.
            if (Trace.Listeners[UIProcessOrders.SHORT_TRACE_SW_FILE_NAME] != null)
            {
                if (tupleTrace.Item2.Contains(VX_ENX_Lib.Constants.CONST_WANS_sail_).Equals(true))
                    Trace.Listeners[UIProcessOrders.SHORT_TRACE_SW_FILE_NAME].WriteLine(tupleTrace.Item3.ToString(UIProcessOrders.FILE_DATE_TIME_FORMAT) + VX_ENX_Lib.Constants.CONST_Space_spaceSpace + tupleTrace.Item2);
                else
                    Trace.Listeners[UIProcessOrders.SHORT_TRACE_SW_FILE_NAME].WriteLine(tupleTrace.Item3.ToString(UIProcessOrders.FILE_DATE_TIME_FORMAT) + separator + tupleTrace.Item2.Replace(CoreConstants.MESSAGE_SEPARATOR, UIProcessOrders.MESSAGEFIELD_SEPARATOR));
            }

            Trace.Flush(); // use if auto flusing not used.
        }

    }
}
