using System;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Threading;
using Infrastructure;
using Xunit;

namespace Infrastructure.Tests
{
    public class LoggerTests
    {
        // The logger reads its on/off setting under a key of its own string table; the test sets that
        // key in its own config file at run time, through the table, before the logger starts.
        static void EnableErrorLogging()
        {
            var table = typeof(Logger).Assembly.GetType("Resources.StringTable");
            var key = (string)table.GetMethod("ErrorLogKey").Invoke(null, null);
            var map = new ExeConfigurationFileMap { ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile };
            var cfg = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None);
            cfg.AppSettings.Settings.Remove(key);
            cfg.AppSettings.Settings.Add(key, "true");
            cfg.Save(ConfigurationSaveMode.Modified);
            ConfigurationManager.RefreshSection("appSettings");
        }

        static string[] FilesHolding(string dir, string text)
        {
            return Directory.GetFiles(dir, "*", SearchOption.AllDirectories)
                .Where(f => ReadShared(f).Contains(text)).ToArray();
        }

        static string ReadShared(string path)
        {
            using (var s = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var r = new StreamReader(s))
                return r.ReadToEnd();
        }

        static string[] WaitForFiles(string dir, string text, int count)
        {
            string[] found = new string[0];
            for (int i = 0; i < 100 && found.Length < count; i++)
            {
                Thread.Sleep(50);
                found = FilesHolding(dir, text);
            }
            return found;
        }

        [Fact]
        public void LogLinesReachTheStartAndFullTraceFilesAndStopEndsLogging()
        {
            var dir = Path.Combine(Path.GetTempPath(), "logtest" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            var old = Environment.CurrentDirectory;
            Environment.CurrentDirectory = dir;
            try
            {
                EnableErrorLogging();
                var processor = LogProcessor.GetInstance;
                processor.CurrentLogger = TraceLogger.GetInstance;

                Logger.WriteLog("before-start-line", true);   // dropped: nothing is logging yet
                processor.StartLogger(false);
                Assert.True(processor.Logging);

                Logger.WriteLog("alert-line-for-both", true);
                Logger.WriteLog("plain-line-for-full-trace");

                // An alert goes to the start trace and to the full trace: two files.
                Assert.Equal(2, WaitForFiles(dir, "alert-line-for-both", 2).Length);
                // A plain line goes to the full trace only.
                var plain = WaitForFiles(dir, "plain-line-for-full-trace", 1);
                Assert.Single(plain);
                Assert.Contains(plain[0], FilesHolding(dir, "alert-line-for-both"));
                Assert.Empty(FilesHolding(dir, "before-start-line"));

                processor.StopLogger();
                Assert.False(processor.Logging);
                Logger.WriteLog("after-stop-line", true);     // dropped, and does not throw
                Thread.Sleep(200);
                Assert.Empty(FilesHolding(dir, "after-stop-line"));
            }
            finally
            {
                Environment.CurrentDirectory = old;
            }
        }
    }
}
