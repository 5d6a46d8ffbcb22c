/*
 * Shows an institution summary report in a window bound to the shared InstSummaryReportVM instance
 * and owned by the main window. Closing only hides the window, so the same window and view model
 * serve the next showing.
 */
using System;
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for InstSummaryInstructionReport.xaml
    /// </summary>
    public partial class InstSummaryInstructionReport : Window
    {
        public InstSummaryInstructionReport()
        {
            InitializeComponent();
            DataContext = ViewModel.Institution.InstSummaryReportVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += OnWindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // This is set after the base call, so no Closing handler can undo it. A closed WPF
            // window cannot be shown again.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        void OnWindowSourceInitialized(object sender, EventArgs e)
        {
            // Sizing waits until the native window handle exists.
            this.SetOriginalSize();
        }
    }
}
