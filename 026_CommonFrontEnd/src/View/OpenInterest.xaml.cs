/*
 * Shows open interest data bound to the OpenInterestVM singleton; it sets no owner, so closing
 * only saves the location, unregisters and hides the window before refocusing the main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for OpenInterest.xaml
    /// </summary>
    public partial class OpenInterest : Window
    {
        public OpenInterest()
        {
            InitializeComponent();

            DataContext = OpenInterestVM.GetInstance;

            SourceInitialized += OpenInterest_SourceInitialized;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps the window and its singleton-bound state for the next time it is
            // shown.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Each left-button release re-registers the window under its Name, removing the old
            // entry before adding it again.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void OpenInterest_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
