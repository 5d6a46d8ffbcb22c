/*
 * Window bound to a new SessionVM that is hidden instead of closed, so the same instance and view
 * model can be shown again; styling waits for SourceInitialized, which is raised once the native
 * window handle exists.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;
using System.ComponentModel;

namespace CommonFrontEnd.View.Session
{
    /// <summary>
    /// Interaction logic for SessionBroadcast.xaml
    /// </summary>
    public partial class SessionBroadcast : TitleBarHelperClass
    {
        #region Contructors
        public SessionBroadcast()
        {
            InitializeComponent();
            DataContext = new SessionVM();
            this.SourceInitialized += OnSourceInitialized;
        }

        #endregion

        #region OnClosing Event
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Set after base.OnClosing, so closing is cancelled whatever Closing handlers decided.
            e.Cancel = true;
            this.Hide();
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
