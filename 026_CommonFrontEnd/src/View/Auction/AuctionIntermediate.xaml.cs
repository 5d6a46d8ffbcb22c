/*
 * Code-behind for a window owned by the main window, shown without minimize or maximize buttons
 * and bound to the object from AuctionIntermediateVM.GetInstance. Unlike the other auction windows
 * here, its OnClosing does not cancel, so closing really ends the window after it is unregistered
 * and the main window gets focus.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using System.ComponentModel;
using System.Windows;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// AuctionIntermediate.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class AuctionIntermediate : Window
    {
        public AuctionIntermediate()
        {
            InitializeComponent();
            DataContext = AuctionIntermediateVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (s, e) =>
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        /// <summary>
        /// 윈도우에서 제거
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            RemoveFromWindowsDict(this.Name);
            FocusOnMainWindow();
        }

        private void WindowPreviewMouseLeftButtonDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Every left mouse press calls RemoveFromWindowsDict with this window's Name and then
            // AddInWindowsDict with the window, in that order.
            RemoveFromWindowsDict(this.Name);
            AddInWindowsDict(this);
        }
    }
}
