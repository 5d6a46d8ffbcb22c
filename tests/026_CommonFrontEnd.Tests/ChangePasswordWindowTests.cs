using System;
using System.ComponentModel;
using System.Threading;
using System.Windows.Threading;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Login;
using MarketWatch.Shared;
using Xunit;

namespace CommonFrontEnd.Tests
{
    /// <summary>
    /// The change password window's view model (its DataContext, whose ReplyTextBox the window's
    /// reply box shows) against stubs/OrderGateway. The window's click reads WPF password boxes,
    /// which Mono can't make; past its checks it fills the request through the view model and
    /// sends it with Processor.ChangePassword, as here.
    /// </summary>
    [Collection(GatewayCollection.Name)]
    public class ChangePasswordWindowTests
    {
        readonly GatewayFixture gateway;

        public ChangePasswordWindowTests(GatewayFixture fixture)
        {
            gateway = fixture;
        }

        /// <summary>Runs an action on the screens' thread and waits up to a minute for what it names.</summary>
        void RunAndWait(Action action, WaitHandle done, string what)
        {
            gateway.Screens.BeginInvoke(DispatcherPriority.Normal, action);
            Assert.True(done.WaitOne(60000), "waited a minute for " + what);
        }

        /// <summary>A trader's logon, leaving the session as the login screen does.</summary>
        void Logon(uint trader, string password)
        {
            LogonRequest request = new LogonRequest { MemberID = 310, TraderID = trader, Password = password, EquitySegChk = true };
            LogonReply reply = null;
            ManualResetEvent done = new ManualResetEvent(false);
            MemoryManager.OnLogonReplyReceived = r => { reply = r; done.Set(); };
            RunAndWait(() =>
            {
                SenderController.GetInstance.CheckAvailableMemory(new UserRegistration().Convert(request));
                SenderController.GetInstance.CheckAvailableMemory(new LogOn().Convert(request));
            }, done, "the logon reply");
            Assert.Equal(0, reply.ReplyCode);
            SessionData.GETInstance.MemberId = 310;
            SessionData.GETInstance.TraderId = trader;
            SessionData.GETInstance.DecryptedPassword = password;
        }

        /// <summary>The click's request for the passwords typed; returns what the reply box shows.</summary>
        string Change(ChangePasswordViewModel window, string oldPassword, string newPassword)
        {
            string shown = null;
            ManualResetEvent done = new ManualResetEvent(false);
            EventHandler<PropertyChangedEventArgs> replyBox = (sender, e) =>
            {
                if (e.PropertyName == "ReplyTextBox" && !string.IsNullOrEmpty(ChangePasswordViewModel.ReplyTextBox))
                {
                    shown = ChangePasswordViewModel.ReplyTextBox;
                    done.Set();
                }
            };
            ChangePasswordViewModel.StaticPropertyChanged += replyBox;
            try
            {
                RunAndWait(() =>
                {
                    ChangePasswordViewModel.NewPassword = newPassword;
                    ChangePasswordRequest request = new ChangePasswordRequest();
                    window.FillChangePasswordRequest(ref request, oldPassword, newPassword);
                    // The click's request sender (ClientRequest): the processor's message, sent.
                    SenderController.GetInstance.CheckAvailableMemory(new ChangePassword().Convert(request));
                }, done, "the change of password's reply in the window");
            }
            finally
            {
                ChangePasswordViewModel.StaticPropertyChanged -= replyBox;
            }
            return shown;
        }

        [Fact]
        public void WindowShowsTheGatewaysReplyAndAnAcceptedPasswordIsTheOneTheNextChangeChecks()
        {
            Logon(4481, "first123");
            ChangePasswordViewModel window = new ChangePasswordViewModel();

            Assert.Contains("does not match", Change(window, "wrong123", "second12"));
            Assert.Equal("first123", SessionData.GETInstance.DecryptedPassword);

            Assert.Contains("changed", Change(window, "first123", "second12"));
            Assert.Equal("second12", SessionData.GETInstance.DecryptedPassword);
            Assert.Contains("changed", Change(window, SessionData.GETInstance.DecryptedPassword, "third123"));
        }
    }
}
