using System;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Threading;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using Xunit;

namespace CommonFrontEnd.Tests
{
    /// <summary>
    /// The front end's side of the order gateway as App's start and the login screen ready it, in
    /// the program's layout that the build gives the test's output folder: the shipped settings and
    /// masters with the stand-in masters of stubs/OrderGateway put in place as the README's start
    /// does, and the shipped Bolt.ini two folders up, pointed at the stand-in gateway's free port.
    /// App's start reads the masters; the login starts the memories, the socket of
    /// MemoryManager.AsynchronousClient and the ReceiverController, on a thread running a dispatcher
    /// as the screens' thread does. Requests go out through SenderController; the replies come back
    /// through ReplyQueue and MemoryManager.DecodeResponse.
    /// </summary>
    public class GatewayFixture : IDisposable
    {
        readonly string startDirectory = Environment.CurrentDirectory;
        readonly string boltIni, shippedBoltIni;
        readonly TcpListener gateway;
        public Dispatcher Screens;

        public GatewayFixture()
        {
            string here = AppDomain.CurrentDomain.BaseDirectory;
            Environment.CurrentDirectory = here;
            File.Copy(Path.Combine(here, "Masters", "Settings.sqlite"), Path.Combine(here, "Settings.sqlite"), true);
            // A free port chosen now, as other runs of these tests may listen at the same time.
            gateway = OrderGateway.Program.Start(0, Path.Combine(here, "Messages.xml"));
            int port = ((System.Net.IPEndPoint)gateway.LocalEndpoint).Port;
            boltIni = Path.GetFullPath(Path.Combine(here, "..", "..", "Bolt.ini"));
            shippedBoltIni = File.ReadAllText(boltIni);
            File.WriteAllText(boltIni, Regex.Replace(shippedBoltIni, @"CommunicationPort=\d+", "CommunicationPort=" + port));
            ManualResetEvent started = new ManualResetEvent(false);
            new Thread(() =>
            {
                Screens = Dispatcher.CurrentDispatcher;
                // App.OnStartup: the exchange's own terminal, and its masters.
                MarketWatch.Shared.SessionData.GETInstance.IsZalvitroTerminal = true;
                MasterSharedMemory.ReadAllMasters();
                MemoryManager.InitializeDefaultMemory();
                // The trader's role, as the login screen sets it before the logon (AssignRole).
                MarketWatch.Shared.SessionData.GETInstance.Role = Common.Enumerations.Role.Trader.ToString();
                MemoryManager.AsynchronousClient.StartClient();
                new ReceiverController().ReceiveMessage();
                started.Set();
                Dispatcher.Run();
            }) { IsBackground = true }.Start();
            started.WaitOne();
        }

        public void Dispose()
        {
            gateway.Stop();
            File.WriteAllText(boltIni, shippedBoltIni);
            Environment.CurrentDirectory = startDirectory;
        }

        /// <summary>
        /// Runs an action on the screens' thread, then waits up to a minute for the wait handle
        /// (set by a handler of the reply) and for the screens' thread to end the reply's
        /// processing (the session's password, the order books), which goes on past that handler.
        /// </summary>
        public void RunAndWait(Action action, WaitHandle done, string what = "a reply")
        {
            Screens.BeginInvoke(DispatcherPriority.Normal, action);
            Assert.True(done.WaitOne(60000), "no reply from the gateway: waited for " + what);
            ManualResetEvent ended = new ManualResetEvent(false);
            Screens.BeginInvoke(DispatcherPriority.Normal, new Action(() => ended.Set()));
            Assert.True(ended.WaitOne(60000), "the screens' thread did not end the reply's processing");
        }
    }

    /// <summary>The tests that share the one gateway and front end of a GatewayFixture.</summary>
    [CollectionDefinition(Name)]
    public class GatewayCollection : ICollectionFixture<GatewayFixture>
    {
        public const string Name = "Gateway";
    }

    [Collection(GatewayCollection.Name)]
    public partial class GatewayTests
    {
        readonly GatewayFixture gateway;

        public GatewayTests(GatewayFixture fixture)
        {
            gateway = fixture;
        }

        [Fact]
        public void LogonRequestIsAnsweredToTheLogOnProcessor()
        {
            LogonRequest request = new LogonRequest { MemberID = 310, TraderID = 4471, Password = "secret", EquitySegChk = true };
            LogonReply reply = null;
            ManualResetEvent done = new ManualResetEvent(false);
            MemoryManager.OnLogonReplyReceived = r => { reply = r; done.Set(); };

            gateway.RunAndWait(() =>
            {
                SenderController.GetInstance.CheckAvailableMemory(new UserRegistration().Convert(request));
                SenderController.GetInstance.CheckAvailableMemory(new LogOn().Convert(request));
            }, done);

            Assert.Equal(0, reply.ReplyCode);
            Assert.Contains("4471", reply.ReplyMsg);
            Assert.Equal(DateTime.Now.Year.ToString(), reply.Year);
        }

        static OrderModel Order(int quantity)
        {
            return new OrderModel { ScripCode = 500112, OriginalQty = quantity, Price = 10150, BuySellIndicator = "B", OrderAction = "A", OrderType = "L", ClientId = "CL01", ClientType = "CLIENT", OrderRetentionStatus = "EOD", Segment = "Equity" };
        }

        /// <summary>
        /// Sends an order through the order processor and waits for the books to get its reply.
        /// </summary>
        OrderModel Send(OrderModel order)
        {
            OrderModel answered = null;
            ManualResetEvent done = new ManualResetEvent(false);
            Action<object, string> books = (o, status) => { answered = (OrderModel)o; done.Set(); };
            OrderProcessor.OnOrderResponseReceived += books;
            try
            {
                gateway.RunAndWait(() => new OrderRequestProcessor(new AddOrder()).ProcessRequest(order), done);
            }
            finally
            {
                OrderProcessor.OnOrderResponseReceived -= books;
            }
            return answered;
        }

        [Fact]
        public void AddedOrderLandsInTheOrderMemoryWithTheGatewaysOrderNumber()
        {
            OrderModel added = Send(Order(25));

            OrderModel booked = MemoryManager.OrderDictionary.Values.Single(o => o.MessageTag == added.MessageTag);
            Assert.Equal("Exits", booked.InternalOrderStatus);
            Assert.False(string.IsNullOrEmpty(booked.OrderNumber));
            Assert.Equal(booked.OrderNumber, booked.OrderId);

            // The gateway knows the order by that number: it deletes it.
            OrderModel delete = Order(25);
            delete.OrderAction = "D";
            delete.OrderId = booked.OrderNumber;
            OrderModel deleted = Send(delete);
            Assert.Equal(0, deleted.ReplyCode);
            Assert.Equal("Deleted", deleted.InternalOrderStatus);
        }

        [Fact]
        public void RejectedOrderIsReportedAndNotBooked()
        {
            string notice = null;
            Action<string> screens = text => notice = text;
            OrderProcessor.OrderResponseReceived += screens;
            OrderModel rejected;
            try
            {
                rejected = Send(Order(0));
            }
            finally
            {
                OrderProcessor.OrderResponseReceived -= screens;
            }

            Assert.NotEqual(0, rejected.ReplyCode);
            Assert.Equal("Deleted", rejected.InternalOrderStatus);
            Assert.Contains("Quantity", notice);
            Assert.DoesNotContain(MemoryManager.OrderDictionary.Values, o => o.MessageTag == rejected.MessageTag);
        }
    }
}
