/*
 * Code-behind for a window whose data context is the view model returned by GetInstance. Closing
 * the window clears that model, hides the window instead of destroying it, and hands focus back to
 * the owner and the main window.
 */
namespace CommonFrontEnd.View.Institution
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Institution;
    using System;
    using System.Windows;

    /// <summary>
    /// Interaction logic for InstitutionInstructionListAcknowledgeView.xaml
    /// </summary>
    public partial class InstitutionInstructionListAcknowledgeView : TitleBarHelperClass
    {
        public InstitutionInstructionListAcknowledgeView()
        {

            InitializeComponent();
            // The view model comes from GetInstance, and it is the same object that OnClosing
            // clears.
            DataContext = InstitutionInstructionListAcknowledgeViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += inAppSourceInitialized_EventHandler;
        }

        #region Events
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The fields are cleared before the window is hidden, so the next showing starts from
            // empty fields.
            InstitutionInstructionListAcknowledgeViewModel.GetInstance.ClearFields();

            base.OnClosing(e);
            // Cancelling the close keeps this window object alive. It is hidden and removed from
            // the windows dictionary below instead.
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
        #endregion
    }
}
