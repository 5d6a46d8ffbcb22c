/*
 * Code-behind for the trade limits window, a plain Window bound to TradeLimitVM.GetInstance and
 * owned by the main window. Closing is cancelled, the window dictionary entry is removed, and the
 * window is hidden before focus returns to the main window.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;

namespace CommonFrontEnd.View.Trade
{
    /// <summary>
    /// Interaction logic for TradeLimits.xaml
    /// </summary>
    public partial class TradeLimits : Window
    {
        public TradeLimits()
        {
            this.InitializeComponent();
            this.DataContext = TradeLimitVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void DialogSourceInitialized(object sender, MouseButtonEventArgs e)
        {
            // Re-registers this window, removing first so the add does not meet an existing entry
            // under this Name.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
