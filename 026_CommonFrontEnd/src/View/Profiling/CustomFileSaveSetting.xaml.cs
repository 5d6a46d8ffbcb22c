/*
 * Code-behind for a settings window bound to a new CustomFileSaveSettingVM. Closing is cancelled,
 * so the window hides itself instead, re-enables and focuses its owner, and returns focus to the
 * main window.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Profiling
{
    public partial class CustomFileSaveSetting : Window
    {
        public CustomFileSaveSetting()
        {
            InitializeComponent();
            this.DataContext = new ViewModel.Profiling.CustomFileSaveSettingVM();
            // Focusing the check box and then moving focus forward leaves keyboard focus on the
            // control after it in tab order.
            this.Loaded += (a, e) => { chkBoksClient.Focus(); chkBoksClient.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next)); };
            // Removing and then re-adding the entry on each left click refreshes this window's
            // entry under its Name in the windows dictionary.
            this.MouseLeftButtonDown += (a, e) => { CommonFunctions.RemoveFromWindowsDict(this.Name); CommonFunctions.AddInWindowsDict(this); };
            this.SourceInitialized += (a, e) => WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }

       
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Without this cancel the window would be destroyed rather than hidden below.
            e.Cancel = true;

            Common.CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }

            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
