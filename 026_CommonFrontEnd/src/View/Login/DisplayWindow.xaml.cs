/*
 * Shows the admin dealer password reset dialog, bound to the single shared
 * AdmDealerPasswordResetVM instance, with the minimise and maximise buttons removed once the
 * window source is initialised. Closing is turned into hiding, after saving the window position,
 * restoring the owner and refocusing the main window.
 */
using System;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Login;

namespace CommonFrontEnd.View.Login
{
    /// <summary>
    /// Interaction logic for AdmDealerPasswordReset.xaml
    /// </summary>
    public partial class AdmDealerPasswordReset : Window
    {
        public AdmDealerPasswordReset()
        {
            InitializeComponent();
            this.DataContext = CommonFrontEnd.ViewModel.AdmDealerPasswordResetVM.getInstance;

            this.SourceInitialized += new System.EventHandler(this.Win_SourceInitialized);

        }

       
        #region Event
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps this window object reusable, and because the view model is shared,
            // its state stays for the next showing.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void Win_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }

        #endregion

      
    }
}
