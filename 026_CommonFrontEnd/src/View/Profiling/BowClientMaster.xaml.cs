/*
 * Code-behind for a window owned by the main window, bound to a new BowClientMasterVM. On closing
 * it cancels the close and hides itself, so the same instance stays alive and can be shown again.
 */
using System.Windows;


namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for BowClientMaster.xaml
    /// </summary>
    public partial class BowClientMaster : Common.TitleBarHelperClass
    {
        public BowClientMaster()
        {
            InitializeComponent();
            this.DataContext = new ViewModel.Profiling.BowClientMasterVM();
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += (a, e) => Common.WindowExtensions.HideMinimizeAndMaximizeButtons(this);

        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps the window object alive. The steps below re-enable and focus the
            // owner, remove this window's Name entry from the windows dictionary, and hide it.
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
            ViewModel.MainWindowVM.FocusOnMainWindow();
        }

     }
}
