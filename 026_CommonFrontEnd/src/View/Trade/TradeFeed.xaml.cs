/*
 * Code-behind for the trade feed settings window. Closing saves its location, restores the owner,
 * removes its window dictionary entry, hides the window and refocuses the main window.
 */
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel.Trade;
using System.Windows.Input;
namespace CommonFrontEnd.View.Trade
{
    public partial class TradeFeed : TitleBarHelperClass
    {
        public TradeFeed()
        {
            this.InitializeComponent();
            // The view model comes from TradeFeedSettingsVM.GetInstance instead of being created
            // here, so each TradeFeed window binds to the object that property returns.
            this.DataContext = CommonFrontEnd.ViewModel.Trade.TradeFeedSettingsVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void ObjSourceInitialized(object sender, MouseButtonEventArgs e)
        {
            // The entry is removed by Name and then added again, so this window ends up with one
            // current entry.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
