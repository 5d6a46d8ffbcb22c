/*
 * Hosts the time-based order slicing window, bound to the shared OrderSliceTimeBasedExecutionVM
 * instance and owned by the main window. Unlike the odd-lot window, closing leaves the view
 * model's state untouched. The close is cancelled and the window is hidden, so the same instance
 * can be reopened with its data intact.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.ComponentModel;

using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel;
namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for OrderSliceTimeBasedExecution.xaml
    /// </summary>
    public partial class OrderSliceTimeBasedExecution : Window
    {
        #region Constructors
        public OrderSliceTimeBasedExecution()
        {
            InitializeComponent();

            DataContext = OrderSliceTimeBasedExecutionVM.GetInstance;

            this.Owner = Application.Current.MainWindow;
            // The handler waits for SourceInitialized because the native window handle is created
            // only then.
            this.SourceInitialized += (x, y) =>
            {
                this.HideMinimizeAndMaximizeButtons();
            };
        }
        #endregion

        #region On Closing
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps this instance alive; Hide below makes it disappear instead of
            // closing.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (this.Owner != null)
            {
                // Force focus back to the main application window
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);

            this.Hide();
            // This runs after Hide, so focus moves to the main window only once this one is no
            // longer visible.
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        #endregion
        private void OrderSliceTimeBasedExecution_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing first means each click leaves a single entry under this window's Name.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
