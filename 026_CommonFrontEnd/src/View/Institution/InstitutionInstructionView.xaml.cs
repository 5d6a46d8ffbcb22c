/*
 * Backs a window whose data context is the shared InstitutionParentInstructionViewModel instance.
 * Each time the window is activated, it looks up a scrip code from the CmbScrip_SID text and
 * stores it as the global selection. Closing only hides the window and returns focus to the owner.
 * Left clicks register the window again in the shared windows dictionary.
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
    /// Interaction logic for InstitutionInstructionView.xaml
    /// </summary>
    public partial class InstitutionParentInstructionView : Window
    {
        public InstitutionParentInstructionView()
        {
            InitializeComponent();
            this.DataContext = InstitutionParentInstructionViewModel.GetInstance;
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += Window_SourceInitialized;
        }

        protected override void OnActivated(EventArgs e)
        {
            base.OnActivated(e);
            // The lookup runs on every activation, so the global selected code follows the text in
            // CmbScrip_SID; a result of 0 or -1 is not stored and the previous global value stays.
            long scriptCode = CommonFunctions.GetScripCode(this.CmbScrip_SID.Text, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
            if (scriptCode != 0 && scriptCode != -1)
                Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = scriptCode;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps this instance alive so it can be shown again with the
            // same data context; the Hide call below replaces closing.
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
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void ComboBox_KeyDown(object sender, KeyEventArgs e)
        {
            // Numeric keypad plus and minus are marked handled so the combo box never receives
            // them; Return leaves the drop-down as it is, and any other key closes it.
            if (e.Key == Key.Add || e.Key == Key.Subtract)
            {
                e.Handled = true;
            }
            else if (e.Key != Key.Return)
            {
                ComboBox cbmText = sender as ComboBox;
                cbmText.IsDropDownOpen = false;
            }
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
