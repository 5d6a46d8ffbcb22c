/*
 * Code-behind for the split delete reason window. It binds to the view model from
 * SplitDeleteReasonVM.GetInstance and is owned by the main window. Its saved state is restored
 * once the native window exists. Closing is turned into hiding, so the instance can be shown
 * again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System.ComponentModel;
using System.Windows;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for SplitDeleteReason.xaml
    /// </summary>
    public partial class SplitDeleteReason : Window
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SplitDeleteReason"/> class.
        /// </summary>
        public SplitDeleteReason()
        {
            InitializeComponent();
            DataContext = SplitDeleteReasonVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (sender, args) => this.RestoreWindowState();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // The close is cancelled. The location is stored, the owner is re-enabled and focused,
            // and the window is removed from the windows dictionary before it is hidden.
            e.Cancel = true;
            this.SetWindowsLocation();
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
