/*
 * Tests that a segment listener on a loopback port turns a market-picture datagram and an index
 * datagram into the shared static memories. The test marks scrip 532540 as subscribed and starts
 * the listener. It then keeps sending both encoded messages until the scrip's details and an index
 * tick have both arrived. Finally it checks their fields and clears the subscription and its
 * queue.
 */
using System.Net;
using System.Threading;
using BroadcastMaster;
using SubscribeList;
using Xunit;

namespace BroadcastReceiver.Tests
{
    // A segment's BroadcastListener receiving the exchange broadcast that the stand-in feed
    // (stubs/MulticastFeed) sends to 127.0.0.1, where the shipped settings point the segment.
    public class BroadcastListenerTests
    {
        const int Port = 19371;

        [Fact]
        public void MarketPictureAndIndexBroadcastsFillTheMemories()
        {
            // The scrip is marked as subscribed before any broadcast arrives, so its update is
            // also put on SubscribeScripQueue, which the assertion further down checks.
            SubscribeScripMemory.objMasterSubscribeScrip[532540] = new SubscribeScrip { ScripCode_l = 532540 };
            IdicesDetailsMain tick = null;
            BroadcastListener listener = new BroadcastListener("127.0.0.1", Port, "127.0.0.1");
            listener.IndicesTick += index => tick = index;
            listener.StartListener(TaskType.Multicast, 0);

            // Datagrams sent before the listener is bound are lost, so the feed repeats them.
            IPEndPoint segment = new IPEndPoint(IPAddress.Loopback, Port);
            ScripDetails scrip = null;
            // There are at most 50 rounds of 100 ms, about five seconds, and the loop ends as soon
            // as both the tick and the scrip are present.
            for (int attempt = 0; attempt < 50 && (tick == null || scrip == null); attempt++)
            {
                MulticastFeed.Program.Send(segment, IPAddress.Loopback, MulticastFeed.Program.Encode("MP 532540 10150 25 1000 10000 10050 10200 9980 100 10140 3 60 10160 2"));
                MulticastFeed.Program.Send(segment, IPAddress.Loopback, MulticastFeed.Program.Encode("INDEX 16 6512345 6520000 6490000 6500000 6498000 SENSEX"));
                Thread.Sleep(100);
                BroadcastMasterMemory.objScripDetailsConDict.TryGetValue(532540, out scrip);
            }

            // Each expected value comes from the MP message above, for example 10150 for the last
            // trade rate and 10000 for the previous close. Det[1] staying 0 shows that only the
            // first depth level was filled.
            Assert.True(scrip.HasBroadcastCome);
            Assert.Matches(@"^\d\d:\d\d:\d\d$", scrip.LastUpdTime);
            Assert.Equal(10150, scrip.LastTradeRate_l);
            Assert.Equal(25, scrip.LastTradeQty_l);
            Assert.Equal(10050, scrip.OpenRate_l);
            Assert.Equal(10000, scrip.PrevClosePrice_l);
            Assert.Equal(10200, scrip.HighRate_l);
            Assert.Equal(9980, scrip.LowRate_l);
            Assert.Equal(100, scrip.TotBuyQty_l);
            Assert.Equal(10140, scrip.Det[0].BuyRate_l);
            Assert.Equal(100, scrip.Det[0].BuyQty_l);
            Assert.Equal(10160, scrip.Det[0].SellRate_l);
            Assert.Equal(60, scrip.Det[0].SellQty_l);
            Assert.Equal(0, scrip.Det[1].BuyRate_l);
            Assert.Contains(scrip, SubscribeScripMemory.SubscribeScripQueue);
            // The queue is left empty for the other tests once the scrip is no longer subscribed.
            SubscribeScripMemory.objMasterSubscribeScrip.TryRemove(532540, out _);
            // The pause lets updates that are still on their way reach the queue before it is
            // drained.
            Thread.Sleep(200);
            while (SubscribeScripMemory.SubscribeScripQueue.TryDequeue(out _)) { }
            Assert.Equal(6512345, tick.IndexValue);
            Assert.Equal(6498000, tick.PreviousIndexClose);
            Assert.Equal("SENSEX", tick.IndexId);
            // The index is stored under the number 16 sent after INDEX, and it is the same object
            // that was handed to IndicesTick.
            Assert.Same(tick, BroadcastMasterMemory.objIndicesDict[16]);
        }
    }
}
