/*
 * Shows corporate actions over the shared CorporateActionVM instance. Closing only hides the
 * window: the close is cancelled and the window location is saved. The owner, if any, is
 * re-enabled and activated, and the window is dropped from the window dictionary. A mouse click
 * re-registers it in that dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.CorporateAction;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;


namespace CommonFrontEnd.View.CorporateAction
{
    public partial class CorporateAction : TitleBarHelperClass
    {
        public CorporateAction()
        {
            this.InitializeComponent();
            this.DataContext = CorporateActionVM.GetInstance;
            this.SourceInitialized += Window_SourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // The base class handles the event first; the close is then cancelled whatever it set.
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            // The constructor does not set Owner, so it may be null here.
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removes the entry under this Name, then adds the window again.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        /// <summary>
        /// Runs after the native handle is created, before first show.
        /// </summary>
        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.RemoveIcon(this);
        }
    }
}
