/*
 * Backs the dealer password reset window, whose constructor binds a new DealerPasswordResetVM.
 * Closing is turned into a hide: the close is cancelled, the position is stored through
 * SetWindowsLocation, and any owner is re-enabled and activated. The windows-dictionary entry is
 * then removed and the main window refocused.
 */
using System.Windows;
using System.Windows.Input;
namespace CommonFrontEnd.View.Login
{
    using System.Windows.Controls;
    using System.Windows.Input;
    using BroadcastHelper;
    using CommonFrontEnd.Processor;
    using CommonFrontEnd.Processor.INST;
    using Utilities;
    using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
    using CommonFrontEnd.Common;
    using System.Windows.Media.Animation;
    using Renci.SshNet;
    using Renci.SshNet.Common;

    /// <summary>
    /// Interaction logic for DealerPasswordReset.xaml
    /// </summary>
    public partial class DealerPasswordReset : Window
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DealerPasswordReset"/> class.
        /// </summary>
        public DealerPasswordReset()
        {
            this.InitializeComponent();
            this.DataContext = new CommonFrontEnd.ViewModel.Login.DealerPasswordResetVM();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps the Window object alive for reuse, since a closed WPF window cannot
            // be shown again.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        private void DealerPasswordReset_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // A left-button release re-registers the window by removing its entry and adding it
            // again.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
