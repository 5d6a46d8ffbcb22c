/*
 * Writes error reports to a daily log file, and copies same-named public members between objects
 * by reflection. LogError formats a block with the time, the exception's message, stack trace,
 * source and target method, an optional number and an optional note. It appends the block to
 * 1_log/Error_yyyyMMdd.log under the current directory, creating the folder when needed. CopyData
 * is an extension method on object that matches fields and properties by name.
 */
using System;
using System.IO;

namespace BroadcastReceiver
{
    public sealed class ExceptionUtility1
    {
        public static StreamWriter writer;
        private ExceptionUtility1()
        {

        }

        /// <summary>
        /// A value of -1 and an empty Msg mean "not given" and are left out; a null ex logs only
        /// the time and these extras. For example, LogError(null, 5) writes the time line, a dash
        /// rule and "Value: 5".
        /// </summary>
        public static void LogError(Exception ex, int value = -1, String Msg = "")
        {
            var finalString = String.Format("Time: {0}", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
            finalString += Environment.NewLine;
            finalString += "----------------------------------------";
            finalString += Environment.NewLine;

            if (ex != null)
            {
                finalString += String.Format("Message: {0}", ex.Message);
                finalString += Environment.NewLine;
                finalString += String.Format("StackTrace: {0}", ex.StackTrace);
                finalString += Environment.NewLine;

                // The line break after Source and after TargetSite is written even when they are
                // null, so each block has the same number of lines.
                if (ex.Source != null)
                    finalString += String.Format("Source: {0}", ex.Source);
                finalString += Environment.NewLine;
                if (ex.TargetSite != null)
                    finalString += String.Format("TargetSite: {0}", ex.TargetSite.ToString());
                finalString += Environment.NewLine;
                finalString += "----------------------------------------";
                finalString += Environment.NewLine;
            }

            if (!(value == -1))
                finalString += String.Format("Value: {0}", value);

            if ((Msg != ""))
            {
                finalString += Environment.NewLine;
                finalString += "Info: ";
                finalString += Msg;
            }

            DirectoryInfo log = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "1_log/Error_" + DateTime.Now.ToString("yyyyMMdd") + ".log")));

            if (!Directory.Exists(Environment.CurrentDirectory + "/1_log"))
                Directory.CreateDirectory(Environment.CurrentDirectory + "/1_log");

            // Any failure while writing, such as a locked file, is swallowed, so the write itself
            // never throws to the caller.
            try
            {
                writer = new StreamWriter((log).ToString(), true);
                writer.WriteLine(finalString);
                writer.Close();
            }
            catch { }
            finally
            {
                if (writer != null)
                    writer.Close();
            }
        }
    }
    public static class CloneClass
    {
        /// <summary>
        /// Copies public fields first, then public properties, from src to the member of dst with
        /// the same name. Names with no match in dst and const fields in dst are skipped. A null
        /// src or dst throws at GetType.
        /// </summary>
        public static void CopyData(this object dst, object src)
        {
            Type thisSrc = src.GetType(), thisDst = dst.GetType();
            foreach (var s in thisSrc.GetFields())
            {
                var d = thisDst.GetField(s.Name);
                if (d == null || d.IsLiteral) { continue; }
                d.SetValue(dst, s.GetValue(src));
            }
            foreach (var s in thisSrc.GetProperties())
            {
                var d = thisDst.GetProperty(s.Name);
                if (d == null) { continue; }
                d.SetValue(dst, s.GetValue(src, null), null);
            }
        }
    }
}
