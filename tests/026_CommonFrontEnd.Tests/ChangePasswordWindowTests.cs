using System;
using System.ComponentModel;
using System.Threading;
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
    public partial class GatewayTests
    {
        /// <summary>A trader's logon (GatewayTests' own), leaving the session as the login screen does.</summary>
        void LogonToSession(uint trader, string password)
        {
            Assert.Equal(0, Logon(trader, password).ReplyCode);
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
                gateway.RunAndWait(() =>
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
            LogonToSession(4481, "first123");
            ChangePasswordViewModel window = new ChangePasswordViewModel();

            Assert.Contains("does not match", Change(window, "wrong123", "second12"));
            Assert.Equal("first123", SessionData.GETInstance.DecryptedPassword);

            Assert.Contains("changed", Change(window, "first123", "second12"));
            Assert.Equal("second12", SessionData.GETInstance.DecryptedPassword);
            Assert.Contains("changed", Change(window, SessionData.GETInstance.DecryptedPassword, "third123"));
        }
    }
}
