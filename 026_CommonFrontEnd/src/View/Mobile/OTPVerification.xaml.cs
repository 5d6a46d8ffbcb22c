/*
 * Code-behind for the OTP verification window. It creates a fresh OTPVerificationVM per instance
 * and makes the main window its owner. When the native window is ready, it applies
 * PreventCommandExecution and RemoveMinimizeButton.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.OTP;
using System;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Mobile
{
    /// <summary>
    /// Interaction logic for OTPVerification.xaml
    /// </summary>
    public partial class OTPVerification : Window
    {
        public OTPVerification()
        {
            InitializeComponent();
            DataContext = new OTPVerificationVM();
            this.Owner = System.Windows.Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(OTPVerification_SourceInitialized);
        }
        /// <summary>
        /// Copy, Cut and Paste are flagged as handled and go no further; every other command is
        /// ignored here.
        /// </summary>
        private void HandleCommand(object sender, ExecutedRoutedEventArgs e)
        {
            if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Cut || e.Command == ApplicationCommands.Paste)
            {
                e.Handled = true;
            }
        }
        /// <summary>
        /// Runs after the Win32 handle exists, not in the constructor.
        /// </summary>
        private void OTPVerification_SourceInitialized(object sender, EventArgs e)
        {
            this.PreventCommandExecution();
            this.RemoveMinimizeButton();
        }
    }
}
