/*
 * Backs a window bound to the shared InstitutionParentSplitInstructionViewModel instance, styled
 * through WindowExtensions once its handle exists. Closing becomes hiding: the location is saved,
 * the owner is re-enabled and focused, and the window is removed from the shared windows
 * dictionary. A left-button release registers it there again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for InstitutionSplitInstructionView.xaml
    /// </summary>
    public partial class InstitutionParentSplitInstructionView : Window
    {
        public InstitutionParentSplitInstructionView()
        {
            InitializeComponent();
            this.DataContext = InstitutionParentSplitInstructionViewModel.GetInstance;
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += Window_SourceInitialized;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelled so the same window object survives and can be shown again; the steps below
            // save its position before it is hidden.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding registers the window again under its Name on each click.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
