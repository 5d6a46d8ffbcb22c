/*
 * Code-behind for a trade-limit window owned by the main window. Unlike the windows that hide on
 * close, it does not cancel its close: it saves its position, drops its window-registry entry and
 * hands focus back to the main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using System.Windows;
using System.Windows.Controls;
namespace CommonFrontEnd.View.Trade
{
    /// <summary>
    /// Interaction logic for BowTradeLimit.xaml
    /// </summary>
    public partial class BowTradeLimit : Window
    {
        public BowTradeLimit()
        {
            InitializeComponent();
            this.DataContext = new MarketWatch.ViewModel.BowTradeLimitViewModel();

            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += (sender, args) => WindowExtensions.FixWindow(this);
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // The location is stored before the registry entry is removed and focus moves back to
            // the main window.
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
