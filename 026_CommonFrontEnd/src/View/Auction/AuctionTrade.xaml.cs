/*
 * Code-behind for an auction trade window owned by the main window and bound to the object from
 * AuctionTradeVM.getinstance, without minimize or maximize buttons. A close request is cancelled
 * and the window is hidden, so the same instance survives. The owner is re-enabled and activated.
 * A left mouse press re-registers the window through RemoveFromWindowsDict then AddInWindowsDict.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// AuctionTrade.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class AuctionTrade : Window
    {
        public AuctionTrade()
        {
            InitializeComponent();
            DataContext = ViewModel.Auction.AuctionTradeVM.getinstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (s, e) =>
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling after base.OnClosing turns closing into hiding; the saved location and
            // the re-enabled owner come from the steps that follow.
            e.Cancel = true;

            SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            RemoveFromWindowsDict(this.Name);
            Hide();
            FocusOnMainWindow();
        }

        private void WindowPreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            RemoveFromWindowsDict(this.Name);
            AddInWindowsDict(this);
        }
    }
}
