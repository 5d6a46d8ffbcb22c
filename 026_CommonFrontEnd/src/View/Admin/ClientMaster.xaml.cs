/*
 * Runs the client master dialog over a ClientMasterVM as a window that is hidden instead of
 * destroyed when it closes. Escape and the close button both reach OnClosing, which saves the
 * position, restores the owner, drops the window from the shared dictionary and refocuses the main
 * window. A left click registers the window again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Admin;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using System.Text.RegularExpressions;

namespace CommonFrontEnd.View.Admin
{
    public partial class ClientMaster : Window
    {
        public ClientMaster()
        {
            InitializeComponent();
            // Owner is set only once the main window has loaded; otherwise it stays null and
            // OnClosing skips the owner restore.
            if (Application.Current.MainWindow.IsLoaded)
                Owner = Application.Current.MainWindow;
            DataContext = new ClientMasterVM();

            PreviewKeyDown += ClientMaster_PreviewKeyDown;

            this.SourceInitialized += ClientMaster_SourceInitialized;
        }

        private void ClientMaster_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Escape)
            {
                CommonFunctions.RemoveFromWindowsDict(Name);
                // Close goes through the OnClosing override below, so the window is hidden, not
                // disposed.
                Close();
            }
        }
        private void TextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // Any typed text that matches this pattern is marked handled, so it never reaches the
            // box.
            var regex = new Regex(b.wn.쌢쌘());
            e.Handled = regex.IsMatch(e.Text);
        }
        private void TextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling turns the close into a hide, which keeps this instance and its view model
            // for reuse.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            MainWindowVM.FocusOnMainWindow.Invoke();
            Hide();
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);  // to remove previously added window name
            CommonFunctions.AddInWindowsDict(this);
        }

        private void ClientMaster_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
