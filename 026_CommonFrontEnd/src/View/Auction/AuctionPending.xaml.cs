/*
 * Shows pending auction entries from the shared AuctionPendingVM and refreshes its fields whenever
 * the grid gains focus. Closing hides the window instead of ending it, clears the reply text and
 * saves the position. It also closes any open AuctionIntermediate window, taking it out of the
 * windows dictionary first.
 */
using System;
using System.Windows;
using System.ComponentModel;
using System.Windows.Controls;
using System.Windows.Input;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// Interaction logic for AuctionPending.xaml
    /// </summary>
    public partial class AuctionPending : TitleBarHelperClass
    {
        public AuctionPending()
        {
            InitializeComponent();
            DataContext = AuctionPendingVM.GetInstance;
            dgData.GotFocus += Grid_GotFocus;
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += OnSourceInitialized;         
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Cleared before hiding so the reply box starts empty when the window is shown again.
            AuctionPendingVM.GetInstance.txtReply = string.Empty;
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this?.Name);
            Hide();
            CommonFunctions.SetWindowsLocation(this);
            // FirstOrDefault gives null when no AuctionIntermediate window is open, and the
            // null-conditional calls below then do nothing.
            var intermediateWindow = Application.Current.Windows.OfType<AuctionIntermediate>().FirstOrDefault();
            CommonFunctions.RemoveFromWindowsDict(intermediateWindow?.Name);
            intermediateWindow?.Close();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        void OnSourceInitialized(object sender, EventArgs e)
        {
            this.SetWindowsLocation();
        }
        /// <summary>
        /// Hooked to the grid's GotFocus, which also fires as focus moves to cells inside it, so
        /// the view model's fields are updated each time.
        /// </summary>
        private void Grid_GotFocus(object sender, RoutedEventArgs e)
        {
            ((AuctionPendingVM)DataContext).UpdateFields();
        }
    }
}
