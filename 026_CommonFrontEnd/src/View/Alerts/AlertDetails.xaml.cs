/*
 * Shows alert details over the shared AlertDetailsVM instance, owned by the main window. Unlike
 * the alert windows it lets the close go ahead, so each close ends this window while the view
 * model and its data live on. Its position is saved and focus returns to the main window.
 */
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Alerts;
using System;

namespace CommonFrontEnd.View.Alerts
{
    /// <summary>
    /// Interaction logic for AlertDetails.xaml
    /// </summary>
    public partial class AlertDetails : Window
    {
        public AlertDetails()
        {
            InitializeComponent();
            DataContext = AlertDetailsVM.GetInstance;
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += OnSourceInitialized;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        void OnSourceInitialized(object sender, EventArgs e)
        {
            this.SetWindowsLocation();
        }
    }
}
