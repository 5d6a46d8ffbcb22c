/*
 * Locks the session behind a centered window owned by the main window. It shows institution and
 * dealer IDs, or member and trader IDs, and blocks Alt+F4. It unlocks only when the typed password
 * matches the session's decrypted password. On unlock it also closes any open
 * WhiteBackGroundWindow and returns focus to the main window.
 */
using CommonFrontEnd.Common;
using System.Linq;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.DigitalClock
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    public partial class CustomLockScreen : Window
    {
        public CustomLockScreen()
        {
            this.InitializeComponent(); this.Owner = Application.Current.MainWindow;
            this.KeyDown += Window_KeyDown;

            // Institution terminals show InstId and DealerId; all others show MemberId and
            // TraderId. The prefix and separator come from widget.system.
            if (SessionData.GETInstance.IsInstTerminal) tbkLockInfo.Text = widget.system.LockInfoPrefix + SessionData.GETInstance.InstId + widget.system.LockInfoSeparator + SessionData.GETInstance.DealerId;
            else tbkLockInfo.Text = widget.system.LockInfoPrefix + SessionData.GETInstance.MemberId + widget.system.LockInfoSeparator + SessionData.GETInstance.TraderId;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;
        }

        private void Window_KeyDown(object sender, KeyEventArgs e)
        {
            // Alt+F4 arrives as Key.System with the real key in SystemKey; marking it handled
            // stops the default close.
            if (e.Key == Key.System && e.SystemKey == Key.F4) e.Handled = true;
        }
        private void btnUnlock_Click(object sender, RoutedEventArgs e)
        {
            if (pwbLockScreen.Password == SessionData.GETInstance.DecryptedPassword)
            {
                // Takes the first open background window, if any; the null-conditional call skips
                // the close when none is open.
                var objCustomBackGround = Application.Current.Windows.OfType<WhiteBackGroundWindow>().FirstOrDefault();
                objCustomBackGround?.Close();
                Close();
                Application.Current.MainWindow.Focus();
            }
            else
            {
                // On a wrong password, Tag is cleared and a message is shown; the typed password
                // stays in the box.
                pwbLockScreen.Tag = string.Empty;
                MessageBox.Show(widget.system.WrongPasswordMessage, widget.system.WrongPasswordCaption, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }
    }
}
