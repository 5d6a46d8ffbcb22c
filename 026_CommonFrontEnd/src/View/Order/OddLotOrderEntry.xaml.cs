/*
 * Hosts the odd-lot order entry window, bound to the shared OddLotOrderEntryVM instance and owned
 * by the main window. Closing does not destroy the window: the view model's error text and
 * ordering info are reset, the close is cancelled, and the window is hidden so the same instance
 * can be shown again. A left mouse-up re-registers the window with CommonFunctions under its Name,
 * and closing removes that entry.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.ComponentModel;

using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for OddLotOrderEntry.xaml
    /// </summary>
    public partial class OddLotOrderEntry : TitleBarHelperClass
    {
        #region Constructors
        public OddLotOrderEntry()
        {
            InitializeComponent();

            DataContext = CommonFrontEnd.ViewModel.Order.OddLotOrderEntryVM.GetInstance;

            this.Owner = Application.Current.MainWindow;
            // The buttons are hidden only after SourceInitialized, because the native window
            // handle does not exist before then.
            this.SourceInitialized += (x, y) =>
            {
                this.HideMinimizeAndMaximizeButtons();
            };
        }
        #endregion

        #region On Closing
        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model is one shared instance, so clearing it here makes the next showing
            // start empty.
            CommonFrontEnd.ViewModel.Order.OddLotOrderEntryVM.GetInstance.ErrorMsg = string.Empty;
            CommonFrontEnd.ViewModel.Order.OddLotOrderEntryVM.GetInstance.ResetOrderingInfo(true);

            base.OnClosing(e);
            // Setting Cancel after base.OnClosing keeps the window alive; it is hidden below
            // rather than closed.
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
        private void OddLotOrderEntry_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding means each click leaves one entry under this Name.
            CommonFunctions.RemoveFromWindowsDict(this?.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
