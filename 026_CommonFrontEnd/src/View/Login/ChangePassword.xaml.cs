/*
 * Backs the change-password window: the constructor binds a new ChangePasswordViewModel, the
 * submit handler passes the three password boxes to its btnChangePassword command, and two command
 * handlers refuse copy and paste. Closing never destroys the window. Depending on the session's
 * grace-login flag it is either left open or hidden, and on an INST terminal it may signal
 * AcceptTraderManualEvent before focus returns to the main window.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BroadcastHelper;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.INST;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using CommonFrontEnd.Common;
using System.Windows.Media.Animation;
using Renci.SshNet;
using Renci.SshNet.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Login
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using ServiceLocator = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Interaction logic for ChangePassword.xaml
    /// </summary>
    public partial class ChangePassword : Window
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ChangePassword"/> class.
        /// </summary>
        public ChangePassword()
        {
            this.InitializeComponent();
            // btnSubmit_Click casts DataContext back to ChangePasswordViewModel, so binding
            // another type here makes submission throw InvalidCastException.
            this.DataContext = new CommonFrontEnd.ViewModel.Login.ChangePasswordViewModel();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {

            // In a grace login the close is cancelled and the window stays visible, with only its
            // windows-dictionary entry dropped. Otherwise it is cancelled and hidden, so the same
            // instance can be shown again.
            if (ServiceLocator.GETInstance.IsGraceLoggedIn)
            {
                e.Cancel = true;
                CommonFunctions.RemoveFromWindowsDict(this.Name);

            }
            else
            {
                base.OnClosing(e);
                e.Cancel = true;
                CommonFunctions.RemoveFromWindowsDict(this.Name);
                this.Hide();

            }
            if (ServiceLocator.GETInstance.IsInstTerminal)
            {
                if (ServiceLocator.GETInstance.IsLoggedIN)
                {
                    // For a logged-in INST terminal with an authentication response flagged,
                    // AcceptTraderManualEvent is set so that work waiting on it can continue.
                    if (INSTAuthenticationProcessor.IsInstAuthResponse)
                    {
                        INSTAuthenticationProcessor.IsInstAuthResponse = true;
                        ResetEvents.AcceptTraderManualEvent.Set();
                    }
                }
            }
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Each left-button release removes this window's entry by Name and then adds the window
        /// again.
        /// </summary>
        private void ChangePassword_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        /// <summary>
        /// Submits the change through the view model's command, which takes the old, new and
        /// confirm password boxes in that order.
        /// </summary>
        private void btnSubmit_Click(object sender, RoutedEventArgs e)
        {
            ((CommonFrontEnd.ViewModel.Login.ChangePasswordViewModel)DataContext).btnChangePassword.Execute(System.Tuple.Create<object, object, object>(pwdOldPassword, pwdNewPassword, pwdConfirmPassword));
        }

        private void NoCutCopyPaste(object sender, ExecutedRoutedEventArgs e)
        {
            // Only Copy and Paste are marked handled here; other commands routed to this handler
            // are left unhandled.
            if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Paste)
            {
                e.Handled = true;
            }
        }

        private void OnPaste_Handler(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = false;
            e.Handled = true;
        }
    }
}
