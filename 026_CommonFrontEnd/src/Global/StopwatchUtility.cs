using System;
using System.Diagnostics;
using System.IO;
using 슥;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Class for measuring performance in methods during Runtime
    /// </summary>
    public class StopwatchUtility
    {
        /// <summary>
        /// Stores the object of Stopwatch.cs
        /// </summary>
        public static Stopwatch st;

        /// <summary>
        /// Stores the path of the log file
        /// </summary>
        public static DirectoryInfo stopwatchLogPath;

        /// <summary>
        /// Writes to the log file and generates entries of time taken to execute a particular method
        /// </summary>
        public static StreamWriter stopwatchWriter;

        /// <summary>
        /// Starts a fresh timing session. Any open writer and stopwatch are closed first, so
        /// calling this twice leaves only one log file open.
        /// </summary>
        public static void StartStopWatchUtility()
        {
            StopStopWatchUtility();

            // The folder must exist before the StreamWriter opens a file in it. The file name
            // joins the date with unpadded hour, minute and second, so 9:05:07 adds 957.
            if (!Directory.Exists(Environment.CurrentDirectory + VT.sqGk()))
                Directory.CreateDirectory(Environment.CurrentDirectory + VT.sqGk()); //To ensure log directory exists
            //Prepare filename with value of current timestamp
            stopwatchLogPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, VT.sqGU() + DateTime.Now.ToString(VT.slBv()) + DateTime.Now.Hour.ToString() + DateTime.Now.Minute.ToString() + DateTime.Now.Second.ToString() + VT.sqGC())));
            if (stopwatchWriter != null)
            {
                stopwatchWriter.Close();
                stopwatchWriter = null;
            }

            if (stopwatchWriter == null)
                stopwatchWriter = new StreamWriter(stopwatchLogPath.ToString());

            if (st != null)
                st.Stop();

            if (st == null)
                st = new Stopwatch();
            st.Start();
        }

        /// <summary>
        /// Each entry records the milliseconds since the start or since the previous entry. The
        /// clock is stopped before writing and restarted after, so write time is not counted. Does
        /// nothing before StartStopWatchUtility.
        /// </summary>
        public static void LogMessage(string Message)
        {
            if (st != null)
            {
                lock (st)
                {
                    st.Stop();
                    stopwatchWriter.WriteLine(Message + VT.sqGs() + st.ElapsedMilliseconds.ToString() + VT.sqGs() + DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss"));
                    // Flushed per line so each entry reaches the file as soon as it is written.
                    stopwatchWriter.Flush();
                    st.Restart();
                }
            }
        }

        /// <summary>
        /// Nulling st makes later LogMessage calls do nothing.
        /// </summary>
        public static void StopStopWatchUtility()
        {
            if (st != null)
            {
                st.Stop();
                st = null;
            }
            if (stopwatchWriter != null)
            {
                stopwatchWriter.Flush();
                stopwatchWriter.Close();
                stopwatchWriter = null;
            }
        }
    }
}
