/*
 * Shows detailed corporate action data, with a new view model for each window instance. Closing is
 * cancelled and the window hidden, after its location is saved and any owner is re-enabled and
 * activated. Clicks re-register the window in the shared window dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.CorporateAction;
using System.ComponentModel;
using System.Windows;

namespace CommonFrontEnd.View.CorporateAction
{
    public partial class DetailedCorporateAction : TitleBarHelperClass
    {
        public DetailedCorporateAction()
        {
            this.InitializeComponent();
            this.DataContext = new DetailedCorporateActionVM();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Set after the base handler runs, so the window is always hidden rather than closed.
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
        private void Window_MouseLeftButtonUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Removes this Name's entry first, then adds the window again.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
