using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows.Threading;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.Processor.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Trade;
using Xunit;

namespace CommonFrontEnd.Tests
{
    /// <summary>
    /// The trade book and net position jobs against the stand-in gateway: the trades of the day
    /// come back with the trader's trade download, and its end works them into the positions.
    /// </summary>
    [Collection(GatewayCollection.Name)]
    public class TradeJobTests
    {
        const long Scrip = 500180, AveragedScrip = 532540;
        readonly GatewayFixture gateway;

        public TradeJobTests(GatewayFixture fixture)
        {
            gateway = fixture;
        }

        /// <summary>
        /// A buy of one client and a sell of another that cross on the gateway; waits for both
        /// sides' trades in the trade memory.
        /// </summary>
        void Cross(long scrip, int quantity = 10, long price = 10150)
        {
            int before = MemoryManager.TradeMemoryConDict.Values.OfType<TradeUMS>().Count(t => t.ScripCode == scrip);
            OnScreens(() =>
            {
                foreach (string side in new[] { "B", "S" })
                    new OrderRequestProcessor(new AddOrder()).ProcessRequest(new OrderModel { ScripCode = scrip, OriginalQty = quantity, Price = price, BuySellIndicator = side, OrderAction = "A", OrderType = "L", ClientId = side == "B" ? "CLA" : "CLB", ClientType = "CLIENT", OrderRetentionStatus = "EOD", Segment = "Equity" });
            });
            WaitFor(() => MemoryManager.TradeMemoryConDict.Values.OfType<TradeUMS>().Count(t => t.ScripCode == scrip) == before + 2, "the crossing orders' trades");
        }

        /// <summary>Runs an action on the screens' thread and waits for it to end.</summary>
        void OnScreens(Action action)
        {
            ManualResetEvent done = new ManualResetEvent(false);
            gateway.Screens.BeginInvoke(DispatcherPriority.Normal, new Action(() => { try { action(); } finally { done.Set(); } }));
            Assert.True(done.WaitOne(60000), "waited a minute for the screens' thread");
        }

        /// <summary>Waits up to a minute for a condition, failing with what was waited for.</summary>
        static void WaitFor(Func<bool> condition, string what)
        {
            for (int wait = 0; wait < 600 && !condition(); wait++)
                Thread.Sleep(100);
            Assert.True(condition(), "waited a minute for " + what);
        }

        [Fact]
        public void TradeBookListsTheTradesOfTheTradeMemory()
        {
            Cross(500325);

            // The view model that the trade book window (Saudas_Admin) lists the trades with.
            AdminTradeViewVM book = new AdminTradeViewVM();
            book.LoadTrades();
            SaudasUMSModel[] rows = book.Trades.Where(row => row.ScripCode == 500325).OrderBy(row => row.BSFlag).ToArray();
            Assert.Equal(new[] { "CLA", "CLB" }, rows.Select(row => row.Client));
            Assert.All(rows, row => Assert.Equal(10, row.Qty));
            Assert.Equal(rows[0].TradeId, rows[1].TradeId);
        }

        [Fact]
        public void TradeDownloadAfterLoginFillsTheTradeMemoryAndTheNetPositions()
        {
            Cross(Scrip);
            Cross(AveragedScrip, 10, 10150);
            Cross(AveragedScrip, 30, 10250);

            // A new login starts with empty memories and asks for the day's trades
            // (MainWindowVM.StartTradeDownload).
            TradeRequest dayTrades = new TradeRequest
            {
                AppBeginSequenceNum = 1, AppEndSequenceNum = 1, Exchange = 1, Market = 1, PartitionID = 1,
                Hour = "0", Minute = "0", Second = "0", Filler = "0", MessageTag = 604
            };
            OnScreens(() =>
            {
                MemoryManager.InitializeDefaultMemory();
                new TradeRequestProcessor(new TraderTradePersonalDownload()).ProcessRequest(dayTrades);
            });
            WaitFor(() => MemoryManager._taskCompletionFlag, "the end of the trade download");

            TradeUMS[] trades = MemoryManager.TradeMemoryConDict.Values.OfType<TradeUMS>().Where(t => t.ScripCode == Scrip).OrderBy(t => t.BSFlag).ToArray();
            Assert.Equal(new[] { "CLA", "CLB" }, trades.Select(t => t.Client));
            NetPosition buyer = (NetPosition)MemoryManager.NetPositionCWDemoDict["CLA_" + Scrip];
            NetPosition seller = (NetPosition)MemoryManager.NetPositionCWDemoDict["CLB_" + Scrip];
            Assert.Equal(10, buyer.NetQty);
            Assert.Equal(-10, seller.NetQty);
            Assert.Equal(10, ((NetPosition)MemoryManager.NetPositionSWDemoDict[Scrip + "_CLA"]).BuyQty);
            Assert.Equal(10, ((NetPosition)MemoryManager.NetPositionSWDemoDict[Scrip + "_CLB"]).SellQty);

            // The net position windows' rows: one a client (the other tests' clients have theirs), one a scrip.
            Assert.Subset(new HashSet<string>(NetPositionMemory.NetPositionCWDataCollection.Select(row => row.ClientId)), new HashSet<string> { "CLA", "CLB" });
            ScripWisePositionModel scrip = Assert.Single(NetPositionMemory.NetPositionSWDataCollection, row => row.ScripCode == Scrip);
            Assert.Equal(10, scrip.BuyQty);
            Assert.Equal(10, scrip.SellQty);
            Assert.Equal(0, scrip.NetQty);

            // The detail windows' rows: the buyer's scrip-wise detail and the seller's client-wise one.
            Assert.Equal(10, Assert.Single(NetPositionMemory.NetPositionSWCWDataCollection, row => row.ClientID == "CLA" && row.ScripCode == Scrip).BuyQty);
            Assert.Equal(10, Assert.Single(NetPositionMemory.NetPositionCWSWDataCollection, row => row.ClientID == "CLB" && row.ScripCode == Scrip).SellQty);

            // The buyer's average rate weighs each trade by its quantity: 10 at 10150 and 30 at 10250.
            foreach (var positions in new[] { MemoryManager.NetPositionSWDemoDict, MemoryManager.NetPositionSWDetailsDemoDict })
                Assert.Equal(10225, ((NetPosition)positions[AveragedScrip + "_CLA"]).AvgBuyRate * 100000000, 3);

            // The day's trades asked for again later (the trade request handler's download) leave
            // the traded quantities of their orders as they were.
            int downloaded = GlobalDataSource.GetInstance.TradeDownloadCount;
            OnScreens(() => new TradeRequestProcessor(new TraderTradePersonalDownload()).ProcessRequest(dayTrades));
            WaitFor(() => GlobalDataSource.GetInstance.TradeDownloadCount == downloaded + MemoryManager.EndOfDownloadCount, "the second trade download");
            OnScreens(() => { });
            Assert.Equal(new[] { 10, 10 }, MemoryManager.OrderDictionary.Values.Where(o => o.ScripCode == Scrip).Select(o => o.TradedQty));
        }
    }
}
