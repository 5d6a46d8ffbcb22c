/*
 * Window for the institution instruction report, bound to the shared InstructionReportViewModel
 * instance and owned by the main window. On closing, it saves its position, returns focus to the
 * owner and the main window, drops out of the windows registry and hides. Releasing the left mouse
 * button puts it back in the registry.
 */
using CommonFrontEnd.Controls;
using System;
using System.Windows;
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Windows.Input;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution
{
    
    public partial class InstructionReportView: Window
    {
        public InstructionReportView()
        {
            InitializeComponent();
            DataContext = ViewModel.Institution.InstructionReportViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += OnWindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Closing is cancelled so the window is hidden rather than destroyed, and it can be
            // shown again.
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
            this.SetOriginalSize();
        }
        private void InstructionReportView_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }        
    }
}
