/*
 * Runs the odd-lot grab order entry window over the shared GrabOddLotOrderEntryVM instance, owned
 * by the main window. Focusing the bid or offer quote grid asks the view model to refresh the
 * matching buy or sell grid, so data is reloaded whenever a grid is entered. Closing clears the
 * reply text and hides rather than closes the window. A mouse handler re-registers the window in
 * the shared window dictionary.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel;
using System.Windows.Input;
using System.ComponentModel;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for GrabOddLotOrderEntry.xaml
    /// </summary>
    public partial class GrabOddLotOrderEntry : Window
    {
        public GrabOddLotOrderEntry()
        {
            InitializeComponent();
            DataContext = GrabOddLotOrderEntryVM.GetInsatance;
            Owner = Application.Current.MainWindow;
            DG_BidQuote.GotFocus += new RoutedEventHandler(DG_BidQuote_GotFocus);
            DG_OfrQuote.GotFocus += new RoutedEventHandler(DG_OfrQuote_GotFocus);
            SourceInitialized += new System.EventHandler(GrabOddLotOrderEntry_SourceInitialized);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // The reply is cleared before hiding so an old reply is not shown when the window is
            // reopened.
            GrabOddLotOrderEntryVM.GetInsatance.ReplyTxt = string.Empty;
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void Self_MouseExecute(object sender, MouseButtonEventArgs e)
        {
            // Removing first means the add below starts from no entry under this window's Name.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        private void DG_BidQuote_GotFocus(object sender, RoutedEventArgs e)
        {
            ((GrabOddLotOrderEntryVM)DataContext).UpdateBuyDataGrid();
        }
        private void DG_OfrQuote_GotFocus(object sender, RoutedEventArgs e)
        {
            ((GrabOddLotOrderEntryVM)DataContext).UpdateSellDataGrid();
        }
        private void GrabOddLotOrderEntry_SourceInitialized(object sender, EventArgs e)
        {
            this.HookWindowProcedure();
        }
    }
}
