using System;
using System.IO;
using Xunit;

namespace RegisterHostNames.Tests
{
    public class RegisterHostNamesTests
    {
        // Under Mono the system folder is empty, so the program's hosts path is relative to the
        // working folder: run in a folder made here, never against the machine's own hosts file.
        [Fact]
        public void AppendsTheTwoHostLinesAndKeepsTheExistingOnes()
        {
            Assert.Equal("", Environment.GetFolderPath(Environment.SpecialFolder.System));
            string root = Path.Combine(Path.GetTempPath(), "hosts_" + Guid.NewGuid().ToString("N"));
            string hosts = Path.Combine(root, "drivers", "etc", "hosts");
            Directory.CreateDirectory(Path.GetDirectoryName(hosts));
            File.WriteAllText(hosts, "127.0.0.1 localhost\n");
            string previous = Directory.GetCurrentDirectory();
            Directory.SetCurrentDirectory(root);
            try
            {
                Type.GetType("RegisterHostNames.Program, RegisterHostNames", true)
                    .GetMethod("Main", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.NonPublic)
                    .Invoke(null, new object[] { new string[0] });
            }
            finally
            {
                Directory.SetCurrentDirectory(previous);
            }
            string[] lines = File.ReadAllLines(hosts);
            Directory.Delete(root, true);
            Assert.Equal(3, lines.Length);
            Assert.Equal("127.0.0.1 localhost", lines[0]);
            Assert.EndsWith(" trade.bseindia.com", lines[1]);
            Assert.EndsWith(" boltplus.bseindia.com", lines[2]);
        }
    }
}
