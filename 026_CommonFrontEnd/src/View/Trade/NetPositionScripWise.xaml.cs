/*
 * Code-behind for a scrip-wise net position window bound to a new NetPositionScripWiseVM. On close
 * it saves the window's location, hands control back to its owner, removes its window dictionary
 * entry and hides itself rather than closing. Because the close is cancelled, the instance is
 * reused on the next show.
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
    public partial class NetPositionScripWise : TitleBarHelperClass
    {
        public NetPositionScripWise() : base()
        {
            this.InitializeComponent();
            this.DataContext = new NetPositionScripWiseVM();
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += this.WindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            // The position is saved while the window is still on screen, before Hide.
            CommonFunctions.SetWindowsLocation(this);
            // When an owner is set, it is re-enabled, focused and activated so input returns to
            // it.
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void ObjSourceInitialized(object sender, MouseButtonEventArgs e)
        {
            // Removing by Name before adding keeps a single entry for this window if the handler
            // fires again.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        private void WindowSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
