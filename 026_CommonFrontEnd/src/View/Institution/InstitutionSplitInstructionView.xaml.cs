/*
 * Code-behind for the split instruction window, which binds to a view model taken from
 * GetInstance. Whenever the window is activated, the scrip typed in its combo box becomes the
 * global selected scrip. Closing the window hides it instead of destroying it, and re-enables and
 * focuses the owner. Clicking the window re-registers it in the shared windows dictionary, and the
 * Select By combo box closes its drop-down on any key except Return.
 */
namespace CommonFrontEnd.View.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using TerminalDetails = MarketWatch.Shared.SessionData;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;

    /// <summary>
    /// Interaction logic for InstitutionSplitInstructionView.xaml
    /// </summary>
    public partial class InstitutionSplitInstructionView : Window
    {
        public InstitutionSplitInstructionView()
        {

            InitializeComponent();
            if (TerminalDetails.GETInstance.IsInstTerminal)
            {
                lblParty1.Label = "";
                lblParty2.Label = "";
            }
            else
            {
                lblParty1.Label = "";
                lblParty2.Label = "";
            }
            DataContext = CommonFrontEnd.ViewModel.Institution.InstitutionSplitInstructionViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += inAppSourceInitialized_EventHandler;
        }

        #region Events

        protected override void OnActivated(EventArgs e)
        {
            base.OnActivated(e);
            // Each time the window gains focus, the typed scrip text is resolved as a ZALVITRO equity
            // code, so other windows follow the scrip chosen here.
            long scripCode = CommonFrontEnd.Common.CommonFunctions.GetScripCode(cbxScripCode.Text, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);
            // A code of 0 or -1 is not stored, so those results leave the previously selected
            // global scrip unchanged.
            if (scripCode != 0 && scripCode != -1)
            {
                CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = scripCode;
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // The close is cancelled and the window hidden, so the same instance and its data
            // context can be shown again later.
            e.Cancel = true;
            CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        private void inAppSourceInitialized_EventHandler(object sender, EventArgs e)
        {
            CommonFrontEnd.Common.WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding replaces this window's entry, looked up by Name, with the
            // current instance each time the window is clicked.
            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(this);
        }

        private void cbxSelectBy_KeyDown(object sender, KeyEventArgs e)
        {
            // Any key other than Return closes the drop-down. Return is the one key that leaves
            // the drop-down open or closed as it was.
            if (e.Key != Key.Return)
            {
                var combo = sender as ComboBox;
                combo.IsDropDownOpen = false;
            }
        }
        #endregion
    }
}
