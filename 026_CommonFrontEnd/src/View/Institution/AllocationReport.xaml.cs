using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Allocation Report display the report for the allocated trade for all the traders
    /// </summary>
    public partial class AllocationReport : Window
    {
        /// <summary>
        /// Constructor of AllocationReport
        /// </summary>
        public AllocationReport()
        {
            this.InitializeComponent();
            // Shared view model, so report data survives the hide and reshow done in OnClosing.
            this.DataContext = AllocationReportVM.GetInstance;

            Owner = Application.Current.MainWindow;
            SourceInitialized += Window_SourceInitialized;
        }

        /// <summary>
        /// This method hide instead close the window
        /// </summary>
        /// <param name="cancelEventArgs"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs cancelEventArgs)
        {
            base.OnClosing(cancelEventArgs);
            // Closing is cancelled so the window is only hidden. Closing a window cannot be
            // undone, and this way it can be shown again.
            cancelEventArgs.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            //Remove from Dict
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Handles the Checked event of the allocated report radio button
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void rdbtnAllocatedReport_Checked(object sender, RoutedEventArgs e)
        {
        }

        void Window_SourceInitialized(object sender, System.EventArgs e)
        {
            // Runs once the window handle exists, which maximize and minimize require.
            WindowExtensions.EnableMaximizeAndMinimize(this);
        }
    }
}
