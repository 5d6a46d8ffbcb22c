using System;
using System.Linq;
using System.Threading;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Order;
using Xunit;

namespace CommonFrontEnd.Tests
{
    /// <summary>
    /// The login, change of password and order book jobs against stubs/OrderGateway, through the
    /// processors that the login screen, the change-password window and the order entry call (their
    /// view models hold WPF types, which Mono can't load).
    /// </summary>
    public partial class GatewayTests
    {
        /// <summary>
        /// The login screen's registration and logon (with the equity segment chosen) for a
        /// trader; returns the logon reply the main window gets.
        /// </summary>
        LogonReply Logon(uint trader, string password)
        {
            LogonRequest request = new LogonRequest { MemberID = 310, TraderID = trader, Password = password, EquitySegChk = true };
            LogonReply reply = null;
            ManualResetEvent done = new ManualResetEvent(false);
            MemoryManager.OnLogonReplyReceived = r => { reply = r; done.Set(); };
            gateway.RunAndWait(() =>
            {
                SenderController.GetInstance.CheckAvailableMemory(new UserRegistration().Convert(request));
                SenderController.GetInstance.CheckAvailableMemory(new LogOn().Convert(request));
            }, done, "the logon reply of trader " + trader);
            return reply;
        }

        [Fact]
        public void LogonWithAnotherPasswordThanTheTradersIsRefused()
        {
            Assert.Equal(0, Logon(4472, "first123").ReplyCode);

            LogonReply refused = Logon(4472, "wrong123");

            // 1 is the code the main window takes as a refused logon (not logged in).
            Assert.Equal(1, refused.ReplyCode);
            Assert.Contains("password", refused.ReplyMsg);
        }

        [Fact]
        public void ChangedPasswordIsTheOneTheNextLogonNeeds()
        {
            Assert.Equal(0, Logon(4473, "first123").ReplyCode);
            ChangePasswordReply changed = null;
            ManualResetEvent done = new ManualResetEvent(false);
            MemoryManager.ChangePassordResAction = r => { changed = r; done.Set(); };
            ChangePasswordRequest request = new ChangePasswordRequest { MemberID = 310, TraderID = 4473, Password = "first123", NewPassword = "second12" };
            gateway.RunAndWait(() => SenderController.GetInstance.CheckAvailableMemory(new ChangePassword().Convert(request)), done, "the change of password's reply");

            Assert.Equal(0, changed.ReplyCode);
            Assert.Equal(1, Logon(4473, "first123").ReplyCode);
            Assert.Equal(0, Logon(4473, "second12").ReplyCode);
        }

        [Fact]
        public void OrderFromTheOrderEntryIsInThePendingOrdersUntilDeleted()
        {
            PendingOrderClassicVM book = PendingOrderClassicVM.GETInstance;
            OrderModel added = Send(Order(30));
            OrderModel pending = book.PendingOrders.SingleOrDefault(o => o.MessageTag == added.MessageTag);
            Assert.True(pending != null, "the order is not in the pending orders");
            Assert.Equal(30, pending.PendingQuantity);

            OrderModel delete = Order(30);
            delete.OrderAction = "D";
            delete.OrderId = pending.OrderNumber;
            Send(delete);
            Assert.DoesNotContain(book.PendingOrders, o => o.OrderNumber == pending.OrderNumber);
        }
    }
}
