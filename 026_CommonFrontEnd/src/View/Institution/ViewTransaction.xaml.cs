/*
 * A transaction viewer window that binds to the shared ViewTransactionVM instance and hides its
 * minimize and maximize buttons. Closing it does not destroy it: the close is cancelled, and the
 * window is hidden and can be shown again.
 */
using CommonFrontEnd.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.ComponentModel;
using System.Windows;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for ViewTransaction.xaml
    /// </summary>
    public partial class ViewTransaction : Window
    {
        public ViewTransaction()
        {
            InitializeComponent();

            DataContext = ViewTransactionVM.GETInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += OnSourceInitialized;
        }

        private void OnSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinMaxButtons(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps this window object alive, so Hide below only conceals it.
            e.Cancel = true;

            // The window's location is stored before hiding.
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                // The owner is enabled, focused and activated again so input goes back to it after
                // this window disappears.
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            // The window is removed from the shared windows dictionary by its Name.
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();

            MainWindowVM.FocusOnMainWindow();
        }
    }
}
