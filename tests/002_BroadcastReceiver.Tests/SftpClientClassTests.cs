/*
 * Tests a put-and-get round trip of SftpClientClass against a private OpenSSH server that each
 * test instance builds in its own temporary folder. The constructor makes a host key and a user
 * key, authorizes only the user key, writes the config and starts sshd. It then waits until the
 * port accepts connections. The test uploads a file and downloads it into another folder. Dispose
 * stops sshd before it deletes the folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net.Sockets;
using System.Threading;
using BroadcastHelper;
using Xunit;

namespace BroadcastReceiver.Tests
{
    // SftpClientClass against a real SFTP server: Debian's OpenSSH sshd (package openssh-server),
    // started on a loopback port with host key, config and authorized key of its own, letting in
    // only the key that the test hands to SftpClientClass as its embedded key.
    public class SftpClientClassTests : IDisposable
    {
        /// <summary>
        /// A GUID in the name gives each test instance its own folder, so no two runs share keys,
        /// config or files.
        /// </summary>
        readonly string folder = Path.Combine(Path.GetTempPath(), "SftpClientClassTests" + Guid.NewGuid().ToString("N"));
        readonly Process sshd;
        const int Port = 19322;

        /// <summary>
        /// Waiting for exit means each key file exists before the next step reads or copies it; the
        /// trimmed standard output is returned.
        /// </summary>
        static string Run(string file, string arguments)
        {
            var info = new ProcessStartInfo(file, arguments) { UseShellExecute = false, RedirectStandardOutput = true };
            using (var process = Process.Start(info))
            {
                string output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                return output.Trim();
            }
        }

        public SftpClientClassTests()
        {
            Directory.CreateDirectory(folder);
            // The private key is written in PEM format with an empty passphrase (-N ""), so it can
            // be used without a prompt.
            Run("ssh-keygen", "-q -t rsa -b 2048 -m PEM -N \"\" -f " + Path.Combine(folder, "host_rsa"));
            Run("ssh-keygen", "-q -t rsa -b 2048 -m PEM -N \"\" -f " + Path.Combine(folder, "user_rsa"));
            // The user's public key becomes the only authorized key, so the server admits only the
            // key the test gives the client.
            File.Copy(Path.Combine(folder, "user_rsa.pub"), Path.Combine(folder, "authorized_keys"));
            File.WriteAllLines(Path.Combine(folder, "sshd_config"), new[]
            {
                "Port " + Port, "ListenAddress 127.0.0.1",
                "HostKey " + Path.Combine(folder, "host_rsa"),
                "AuthorizedKeysFile " + Path.Combine(folder, "authorized_keys"),
                "PidFile " + Path.Combine(folder, "sshd.pid"),
                "StrictModes no", "UsePAM no", "PasswordAuthentication no", "KbdInteractiveAuthentication no",
                // SSH.NET 2020 signs with ssh-rsa only
                "HostKeyAlgorithms +ssh-rsa", "PubkeyAcceptedAlgorithms +ssh-rsa",
                "Subsystem sftp internal-sftp",
            });
            // sshd started by root needs its privilege separation directory, which the package's
            // service would make.
            Directory.CreateDirectory("/run/sshd");
            // With -D sshd stays in the foreground, so this Process is the server itself and Kill
            // stops it; -e sends its log to standard error.
            sshd = Process.Start(new ProcessStartInfo("/usr/sbin/sshd", "-D -e -f " + Path.Combine(folder, "sshd_config")) { UseShellExecute = false, RedirectStandardError = true });
            // The loop polls up to 50 times at 100 ms intervals. A successful connect means sshd
            // is listening; if none succeeds, the loop just ends.
            for (int i = 0; i < 50; i++)
            {
                try { new TcpClient("127.0.0.1", Port).Close(); break; }
                catch (SocketException) { Thread.Sleep(100); }
            }
        }

        public void Dispose()
        {
            // The server is stopped and awaited before its folder, which holds its keys, config
            // and pid file, is deleted.
            sshd.Kill();
            sshd.WaitForExit();
            Directory.Delete(folder, true);
        }

        [Fact]
        public void FilePutOnTheServerComesBackWithGetFile()
        {
            string local = folder + "/local/", remote = folder + "/remote/", back = folder + "/back/";
            Directory.CreateDirectory(local);
            Directory.CreateDirectory(back);
            File.WriteAllText(local + "ClientMaster.dat", "20261231 client master");
            // keyStr is static, so this key applies to every SftpClientClass in the process.
            SftpClientClass.keyStr = File.ReadAllText(Path.Combine(folder, "user_rsa"));
            // The login is the account running the test, the same account whose key the server
            // authorizes.
            var client = new SftpClientClass { SFTP_PassswordlessUser = Run("id", "-un"), SFTPLOG = false };

            Assert.True(client.Connect("127.0.0.1", "127.0.0.1", Port, "", ""));
            Assert.True(client.PutFile(remote, "ClientMaster.dat", local, "ClientMaster.dat"));
            Assert.True(client.GetFile(remote, "ClientMaster.dat", back, "ClientMaster.dat"));
            client.Disconnect();

            // The text read back must be the text written locally, which proves the file went to
            // the server and came back.
            Assert.Equal("20261231 client master", File.ReadAllText(back + "ClientMaster.dat"));
        }
    }
}
