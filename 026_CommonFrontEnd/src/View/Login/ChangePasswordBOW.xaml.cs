/*
 * Runs the password-change window over a SwitchpasswordViewModel. Closing is always cancelled:
 * during a grace login the window stays open, otherwise it is hidden. Either way it leaves the
 * windows dictionary, may signal the password-expiry message for a logged-in institutional
 * terminal, and then returns focus to the main window. Clicks re-register it, and bound copy and
 * paste commands are disabled.
 */
using System.ComponentModel;
using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Login;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Login
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using mw = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Interaction logic for ChangePasswordBOW.xaml
    /// </summary>
    public partial class ChangePasswordBOW : Window
    {
        public ChangePasswordBOW()
        {
            InitializeComponent();
            DataContext = new SwitchpasswordViewModel();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (mw.GETInstance.IsGraceLoggedIn)
            {
                // Cancelling without hiding keeps the window on screen while the grace login
                // lasts.
                e.Cancel = true;
                CommonFunctions.RemoveFromWindowsDict(Name);
            }
            else
            {
                base.OnClosing(e);
                // Set after the base call, so the window is only hidden and can be shown again.
                e.Cancel = true;
                CommonFunctions.RemoveFromWindowsDict(Name);
                this.Hide();
            }
            if (mw.GETInstance.IsInstTerminal && mw.GETInstance.IsLoggedIN)
            {
                if (INSTAuthenticationProcessor.IsInstAuthResponse)
                {
                    INSTAuthenticationProcessor.IsInstAuthResponse = true;
                    mw.PasswordExpiryMessageSent.Set();
                }
            }
            MainWindowVM.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            // Removing first leaves one entry for this name once it is added back.
            CommonFunctions.AddInWindowsDict(this);
        }

        private void CommandBinding_Executed(object sender, ExecutedRoutedEventArgs e)
        {
            if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Paste)
            {
                e.Handled = true;
            }
        }

        private void CommandBinding_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = (false);
            e.Handled = (true);
        }
    }
}
