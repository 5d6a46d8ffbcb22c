/*
 * Code-behind for a detail window bound to a new NetPositionCWSWDetailsVM and owned by the main
 * window. Closing it cancels the close and hides the window, so the same instance stays alive and
 * can be shown again. On close it also drops its entry from the shared window dictionary and gives
 * focus back to the main window.
 */
namespace CommonFrontEnd.View.Trade
{
    using System;
    using System.ComponentModel;
    using System.Windows;
    using System.Windows.Input;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Trade;
    public partial class NetPositionClientWiseDetails : TitleBarHelperClass
    {
        public NetPositionClientWiseDetails()
        {
            this.InitializeComponent();
            this.DataContext = new NetPositionCWSWDetailsVM();
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += this.WindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling after the base call keeps the window object usable, and Hide makes it
            // invisible instead of destroying it.
            e.Cancel = true;
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void OnDailogSourceInitialized(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        private void WindowSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
