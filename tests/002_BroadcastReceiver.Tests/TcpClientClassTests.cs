using System;
using System.IO;
using System.Net.Sockets;
using System.Text;
using BroadcastHelper;
using Xunit;

namespace BroadcastReceiver.Tests
{
    // TcpClientClass against the stand-in exchange TCP server (stubs/ExchangeTcpServer) on 127.0.0.1,
    // each side in a folder of its own: the client keeps its files in BroadcastHelper\ under the
    // current directory (MONO_IOMAP maps the backslash).
    public class TcpClientClassTests : IDisposable
    {
        readonly string folder = Path.Combine(Path.GetTempPath(), "TcpClientClassTests" + Guid.NewGuid().ToString("N"));
        readonly string serverFolder;
        /// <summary>
        /// This is kept so that Dispose can undo the process-wide directory change.
        /// </summary>
        readonly string startDirectory = Environment.CurrentDirectory;
        readonly TcpListener server;
        const int Port = 19301;

        public TcpClientClassTests()
        {
            serverFolder = Path.Combine(folder, "server");
            Directory.CreateDirectory(serverFolder);
            Directory.CreateDirectory(Path.Combine(folder, "BroadcastHelper"));
            Environment.CurrentDirectory = folder;
            // Start returns the listener, which Dispose stops.
            server = ExchangeTcpServer.Program.Start(Port, serverFolder);
        }

        public void Dispose()
        {
            server.Stop();
            Environment.CurrentDirectory = startDirectory;
            Directory.Delete(folder, true);
        }

        static string ClientFile(string name)
        {
            // The path is built with the client's backslash form, so it names the very file the
            // client reads or writes.
            return Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "BroadcastHelper\\")) + name;
        }

        /// <summary>
        /// In these tests a transfer type of 2 means a download and 1 an upload. File name type 2
        /// names HLMatchInfo_TDF.FTP and type 1 names OfflineWarehouse_TIB.FTP.
        /// </summary>
        static TERequestData Request(int dnldUpldType, int fileNameType, long fileSize)
        {
            var request = new TERequestData { MemberId = 9001, TraderId = 7, TcpServerPort = Port, DnldUpldType = dnldUpldType, FileNameType = fileNameType, FileSize = fileSize };
            // The address goes as ASCII bytes into the start of the request's byte buffer.
            Encoding.ASCII.GetBytes("127.0.0.1").CopyTo(request.TcpServerIpAddr, 0);
            return request;
        }

        [Fact]
        public void DownloadSavesTheServersFile()
        {
            File.WriteAllText(Path.Combine(serverFolder, "HLMatchInfo_TDF.FTP"), "trade file 1\ntrade file 2\n");
            string message = null;
            int fileType = 0;

            bool done = new TcpClientClass().StartConnection(Request(2, 2, 0), ref message, ref fileType);

            Assert.True(done, message);
            // fileType comes back 1 after a successful download.
            Assert.Equal(1, fileType);
            Assert.Equal("trade file 1\ntrade file 2\n", File.ReadAllText(ClientFile("HLMatchInfo_TDF.FTP")));
        }

        [Fact]
        public void DownloadOfAFileTheServerLacksFailsWithItsText()
        {
            string message = null;
            int fileType = -1;

            bool done = new TcpClientClass().StartConnection(Request(2, 1, 0), ref message, ref fileType);

            Assert.False(done);
            // The start value of -1 shows that a failed download sets fileType to 0.
            Assert.Equal(0, fileType);
            // The message is the server's text, naming the file it could not find.
            Assert.Equal("no data: OfflineWarehouse_TIB.FTP", message);
        }

        [Fact]
        public void UploadSendsTheFileAndReturnsTheServersReply()
        {
            string content = "offline warehouse orders\n";
            File.WriteAllText(ClientFile("OfflineWarehouse_TIB.FTP"), content);
            string message = null;
            int fileType = 0;

            // The file size is the content's character count, which equals its byte count because
            // the text is ASCII.
            bool done = new TcpClientClass().StartUpload(Request(1, 1, content.Length), ref message, ref fileType);

            Assert.True(done, message);
            // The server's reply after receiving the file is passed back as the message.
            Assert.Equal("OfflineWarehouse_TIB.FTP received", message);
            Assert.Equal(content, File.ReadAllText(Path.Combine(serverFolder, "OfflineWarehouse_TIB.FTP")));
        }
    }
}
