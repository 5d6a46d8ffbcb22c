/*
 * Code-behind for the broker empanelment window, bound to the shared BrokerEmpanelmentVM instance.
 * Closing is cancelled and the window is hidden, and a mouse release refreshes its entry in the
 * shared window dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Institution;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Institution
{
    using MainWindow = CommonFrontEnd.ViewModel.MainWindowVM;

    public partial class BrokerEmpanelmentView
    {
        public BrokerEmpanelmentView()
        {
            InitializeComponent();
			DataContext = BrokerEmpanelmentVM.GetInstance;
            Owner = Application.Current.MainWindow;
			SourceInitialized += (x, y) =>
			{
				this.ApplyWindowStyle();
			};
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The view model is shared and the window is only hidden, so the error is cleared
            // first; otherwise reopening the window would show the last message.
            BrokerEmpanelmentVM.GetInstance.ErrorMessage = string.Empty;
            base.OnClosing(e);
            // Because the close is cancelled, the same window instance is reused when it is shown
            // again.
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
            MainWindow.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing and then adding by Name keeps a single, current entry for this window.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
