/*
 * Window bound to a new INSTAuthenticationVM and owned by the application's main window, which is
 * never really closed. OnClosing cancels the close, passes the window to
 * CommonFunctions.SetWindowsLocation, re-enables and activates the owner, removes the window's
 * Name from CommonFunctions' window dictionary, then hides it so the same instance can be shown
 * again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using Constants;
using System;
using System.Windows;
using System.ComponentModel;
using System.IO.Compression;
namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for InstFileSettings.xaml
    /// </summary>
    public partial class InstFileSettings : Window
    {
        #region contructor
        public InstFileSettings()
        {
            InitializeComponent();
            this.DataContext = new ViewModel.Settings.INSTAuthenticationVM();
            this.Owner = System.Windows.Application.Current.MainWindow;
            this.SourceInitialized += this.OnSourceInitialized;
        }
        #endregion

        #region OnClosing Event
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            // Owner comes from Application.Current.MainWindow at construction and can be null if
            // no main window was set then.
            if (Owner != null)
            {
                Owner.IsEnabled = true;           // re-enable the main window
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        #endregion

        #region SourceInitialized Event
        private void OnSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
        #endregion
    }
}
