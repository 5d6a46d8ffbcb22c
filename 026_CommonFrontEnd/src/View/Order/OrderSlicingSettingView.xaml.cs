/*
 * Hosts the order slicing settings window, bound to the shared OrderSlicingSettingViewModel
 * instance and owned by the main window. It keeps its minimize and maximize buttons. Closing is
 * cancelled and the window is hidden, so the same instance and settings come back when it is shown
 * again.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.ComponentModel;

using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

using CommonFrontEnd.ViewModel.Order;
namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for OrderSlicingSettingView.xaml
    /// </summary>
    public partial class OrderSlicingSettingView : Window
    {
        #region Constructors
        public OrderSlicingSettingView()
        {
            InitializeComponent();

            DataContext = OrderSlicingSettingViewModel.GetInstance;

            this.Owner = Application.Current.MainWindow;
        }
        #endregion
        #region On Closing
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancel is set after base.OnClosing; the window is then hidden rather than closed.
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
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        #endregion

        /// <summary>
        /// A left mouse-up removes this window's Name entry and adds the window again, so it stays
        /// registered once.
        /// </summary>
        private void OrderSlicingSettingView_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
