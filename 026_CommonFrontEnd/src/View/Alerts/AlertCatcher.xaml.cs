/*
 * Hosts the alert catcher window over a new AlertCatcherVM and keeps it alive across closes:
 * closing is cancelled and the window hidden, so the same instance can be shown again. Its
 * position is restored once the native window exists and saved on close, and a left click
 * re-registers it in the shared windows dictionary.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Alerts;
using CommonFrontEnd.View.Alerts;

namespace CommonFrontEnd.View.Alerts
{
    /// <summary>
    /// Interaction logic for AlertCatcher.xaml
    /// </summary>
    public partial class AlertCatcher : TitleBarHelperClass
    {
        public AlertCatcher()
        {
            InitializeComponent();
            DataContext = new AlertCatcherVM();
            this.SourceInitialized += OnSourceInitialized;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling turns the close into a hide, and the owner is enabled again and given
            // back focus.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        void OnSourceInitialized(object sender, EventArgs e)
        {
            this.SetWindowsLocation();
        }
    }
}
