/*
 * Code-behind for the admin OTP window. It binds to the shared AdminOTPSendVM instance instead of
 * creating a new view model. Closing hides the window rather than destroying it, so the same
 * window object can be shown again. On each close the shared view model's trader, mobile, e-mail
 * and bypass fields are reset, so the next opening starts blank.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.ComponentModel;
using System.Security.Cryptography;
using System.Windows;
using System.Windows.Input;
// The admin OTP window's view model, AdminOTPSendVM, under the name this view uses.
using AdminOTPVM = MarketWatch.ViewModel.OTP.AdminOTPSendVM;

namespace CommonFrontEnd.View.Mobile
{
    /// <summary>
    /// Interaction logic for AdminOTP.xaml
    /// </summary>
    public partial class AdminOTP : Window
    {
        public AdminOTP()
        {
            InitializeComponent();
            DataContext = AdminOTPVM.GETInstance;
            this.Owner = System.Windows.Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(MobileOTP_sourceInitialized);
        }

        /// <summary>
        /// Marks Copy, Cut and Paste as handled so they stop here; any other command keeps routing.
        /// </summary>
        private void HandleCommand(object sender, ExecutedRoutedEventArgs e)
        {
            if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Cut || e.Command == ApplicationCommands.Paste)
            {
                e.Handled = true;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancel is set after the base call, so the close is cancelled whatever the Closing
            // handlers decided; the window is hidden further down instead.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            this.Hide();           
            AdminOTPVM.GETInstance.TraderIdSearch = string.Empty;
            AdminOTPVM.GETInstance.MobileNumber = string.Empty;
            AdminOTPVM.GETInstance.ConfirmMobileNumber = string.Empty;
            AdminOTPVM.GETInstance.EmailID = string.Empty;
            AdminOTPVM.GETInstance.Bypass = 0;
        }
        private void MobileOTP_sourceInitialized(object sender, EventArgs e)
        {
            this.PreventCommandExecution();
        }
    }
}
