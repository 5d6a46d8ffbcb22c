/*
 * Code-behind for a menu window owned by the main window and bound to TraderEntitlementMenuVM. A
 * close request is turned into hiding, so the same instance survives.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Admin;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Admin
{
    public partial class TraderEntitlementMenu : Window
    {
        public TraderEntitlementMenu()
        {
            InitializeComponent();
            DataContext = new TraderEntitlementMenuVM();
            Owner = Application.Current.MainWindow;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps the window object alive, since a closed WPF window cannot
            // be shown again. The steps below save its location, re-enable and focus the owner,
            // remove it from the window dictionary and hide it.
            e.Cancel = true;

            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        //Depth of 1 window loading. Required for Save Layout.
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
