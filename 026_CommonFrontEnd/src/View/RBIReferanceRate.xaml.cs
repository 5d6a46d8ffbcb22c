/*
 * Shows reference rates with a new RBIReferanceRateVM for each window, while the update timer is
 * reached through the view model type and so is shared. Closing stops that timer before the usual
 * hide: save the location, unregister and refocus the main window.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for RBIReferanceRate.xaml
    /// </summary>
    public partial class RBIReferanceRate : Window
    {
        public RBIReferanceRate()
        {
            InitializeComponent();
            DataContext = new RBIReferanceRateVM();
            SourceInitialized += RBIReferanceRate_SourceInitialized;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Stopped first because the timer belongs to the type, not this window's view model,
            // and would otherwise keep running after the window is hidden.
            RBIReferanceRateVM.RBIRefUpdateTimer.Stop(); ;
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void RBIReferanceRate_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
