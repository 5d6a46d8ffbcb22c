/*
 * Two end-to-end relay tests. The first starts the whole startup and connects a TCP client on port
 * 19100. It subscribes to token 4242 with OPEN and OPENMBP lines, then resends an encoded market
 * picture to a loopback multicast group until a line comes back. It expects a picture line of type
 * 60 followed by a market watch line of type 61. The second drives the commodity controller
 * directly, collecting raised records in a BlockingCollection, and checks that the decimal locator
 * scales price and change.
 */
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;
using DirectMessageController;
using Xunit;

namespace DirectController.Tests
{
    public class RelayTests
    {
        [Fact]
        public void MulticastMarketPictureReachesTheSubscribedClientAsLines()
        {
            new ZALVITROStartup().StartProcess();
            using (var client = new TcpClient("127.0.0.1", 19100))
            {
                var reader = new StreamReader(client.GetStream());
                // NewLine is "\n", so each request ends with a bare line feed.
                var writer = new StreamWriter(client.GetStream()) { AutoFlush = true, NewLine = "\n" };
                writer.WriteLine("OPEN|7|KEY7|1|500^1^1^4242");
                writer.WriteLine("OPENMBP|7|KEY7|500^1^1^4242");

                // The subscription is taken on the relay's receive thread, so the feed repeats the
                // message until the first line comes back.
                byte[] message = MulticastFeed.Program.Encode("MP 4242 10150 100 2500 10000 10000 10200 9900 50 10140 3");
                // The read starts before any send, so it cannot miss the first line. Each round
                // waits 200 ms, with at most 50 rounds.
                Task<string> first = reader.ReadLineAsync();
                for (int i = 0; i < 50 && !first.Wait(200); i++)
                    MulticastFeed.Program.Send(new IPEndPoint(IPAddress.Parse("239.70.70.51"), 34350), IPAddress.Loopback, message);

                string[] picture = first.Result.Split('|');
                // The market watch line follows the picture line on the same stream.
                string[] watch = reader.ReadLine().Split('|');
                // The price 10150 shows as 101.5, and the best bid 50 at 10140 shows as 101.4.
                Assert.Equal(new[] { "60", "500", "4242", "101.5", "50", "101.4", "3" }, new[] { picture[0], picture[4], picture[6], picture[8], picture[15], picture[16], picture[17] });
                Assert.Equal(new[] { "61", "500", "4242", "101.5" }, new[] { watch[0], watch[4], watch[6], watch[8] });
            }
        }

        [Fact]
        public void CommodityMarketWatchLineScalesTheChangeByTheDecimalLocator()
        {
            // A commodity common code carries the decimal locator as its fifth part: 3 here, so
            // the last price 101500 is 101.500 and the close 100000 is 100.000.
            var controller = ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.GetInstance(IPAddress.Parse("239.70.70.45"), IPAddress.Loopback, 34334, 3);
            controller.GetDataCollection.AddNewLoginKey("KEY8");
            controller.GetDataCollection.AddMarketWatchScriptCodeOpenMessage("KEY8", 4343, "600^1^3^4343^3");
            var raised = new BlockingCollection<MyEventArgs>();
            // The handler is attached before StartProcess, so records raised from the first
            // received message are caught.
            controller.onMessageReceive += args => raised.Add(args);
            controller.StartProcess();

            byte[] message = MulticastFeed.Program.Encode("MP 4343 101500 10 500 100000 100000 102000 99000");
            MyEventArgs record = null;
            // TryTake waits up to 200 ms. The message is sent again only while nothing has been
            // taken, and record holds the first record taken.
            for (int i = 0; i < 50 && !raised.TryTake(out record, 200); i++)
                MulticastFeed.Program.Send(new IPEndPoint(IPAddress.Parse("239.70.70.45"), 34334), IPAddress.Loopback, message);

            var bean = new MarketWatchMessageBean();
            bean.FillMessage(record.objMessage, record.objMessageType);
            string[] fields = bean.GetMessage().Split('|');
            // The change is 101500 minus 100000, which is 1500, shown as 1.500. That is 1.5 over
            // the close of 100.000, times 100, giving the percentage 1.50.
            Assert.Equal(new[] { "3", "101.500", "1.500", "1.50" }, new[] { fields[3], fields[8], fields[10], fields[11] });
        }
    }
}
