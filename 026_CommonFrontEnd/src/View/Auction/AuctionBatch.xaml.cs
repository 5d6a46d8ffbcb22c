/*
 * Hosts the auction batch view over the shared AuctionBatchVM instance and keeps the window alive
 * for reuse. Closing is cancelled and the window is hidden, after the view model gets the closing
 * event and the owner is re-enabled. Clicks re-register the window in the shared window
 * dictionary. Each time the data grid gets focus, the view model refreshes it.
 */
using CommonFrontEnd.ViewModel.Auction;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;


namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// Interaction logic for AuctionBatch.xaml
    /// </summary>
    public partial class AuctionBatch : Window
    {
        public AuctionBatch()
        {
            this.InitializeComponent();
            // The view model comes from a shared accessor rather than a new object, so any
            // reopened or other window sees the same state.
            this.DataContext = AuctionBatchVM.getinstance;
            this.Owner = Application.Current.MainWindow;
            dgAuction.GotFocus += dgAuction_GotFocus;
            this.SourceInitialized += Window_SourceInitialized;
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            // Removes this window's Name entry before adding the window again, so each click
            // re-registers it.
            Common.CommonFunctions.AddInWindowsDict(this);
        }
        #region window closing event
        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model sees the event first; the next line then cancels the close whatever
            // it decided.
            AuctionBatchVM.getinstance.EscapeUsingUserControl(e);
            // A closed WPF window cannot be shown again, so the close is cancelled and the window
            // is hidden below.
            e.Cancel = true;
            Common.CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }
        
        private void dgAuction_GotFocus(object sender, RoutedEventArgs e)
        {
            ((AuctionBatchVM)DataContext).UpdateDataGrid(null);

        }

        #endregion       

        /// <summary>
        /// Runs once the native window handle exists, before the window first shows.
        /// </summary>
        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            Common.WindowExtensions.RemoveIcon(this);
        }
    }
}
