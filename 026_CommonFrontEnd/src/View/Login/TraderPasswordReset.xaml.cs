/*
 * Backs the trader password reset window, whose constructor binds a new TraderPasswordResetVM. A
 * close request is cancelled and the window is hidden instead. Before hiding, its position is
 * saved through SetWindowsLocation, any owner is re-enabled and activated, and the
 * windows-dictionary entry is removed, after which the main window gets focus.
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
    /// Interaction logic for TraderPasswordReset.xaml
    /// </summary>
    public partial class TraderPasswordReset : Window
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TraderPasswordReset"/> class.
        /// </summary>
        public TraderPasswordReset()
        {
            this.InitializeComponent();
            this.DataContext = new CommonFrontEnd.ViewModel.Login.TraderPasswordResetVM();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // The cancel keeps this instance usable, because WPF refuses to show a window that has
            // completed closing.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            base.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        private void TraderPasswordReset_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding moves this window's entry on each left-button release.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
