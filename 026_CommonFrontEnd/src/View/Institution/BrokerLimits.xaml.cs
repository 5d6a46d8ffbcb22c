/*
 * Code-behind for the broker limits window. Each window gets its own new BrokerLimitsVM rather
 * than a shared instance, so its state lasts only as long as this window object.
 */
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    public partial class BrokerLimits
    {
        public BrokerLimits()
        {
            InitializeComponent();
            DataContext = new BrokerLimitsVM();
            Owner = Application.Current.MainWindow;
            SourceInitialized += (x, y) =>
            {
                this.ApplyWindowStyle();
            };         
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps this window, and therefore its own view model, alive
            // while the window is hidden.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Re-registering by Name refreshes this window's entry in the shared dictionary.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
