/*
 * Shows the help guidelines window with a new view model per instance, owned by the main window.
 * Unlike the order windows, it does not cancel closing, so the window really closes. Before it
 * goes, the owner gets focus back and the window leaves the shared window dictionary.
 */
using System;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Order
{
    // The guidelines text and its close commands (UserManual.UserManualViewModel).
    using HelpGuidelinesVM = UserManual.UserManualViewModel;
    /// <summary>
    /// Interaction logic for HelpGuidelines.xaml
    /// </summary>
    public partial class HelpGuidelines : TitleBarHelperClass
    {
        public HelpGuidelines()
        {
            InitializeComponent();
            DataContext = new HelpGuidelinesVM();
            Owner = Application.Current.MainWindow;
            SourceInitialized += new EventHandler(HelpGuidelines_SourceInitialized);
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Focus and activation return to the owner because this window is about to go away for
            // good, not just be hidden.
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
			CommonFunctions.RemoveFromWindowsDict(this.Name);
			MainWindowVM.FocusOnMainWindow();
		}

        private void Self_MouseExecute(object sender, MouseButtonEventArgs e)
		{
			CommonFunctions.RemoveFromWindowsDict(this.Name);
			CommonFunctions.AddInWindowsDict(this);
		}

		private void HelpGuidelines_SourceInitialized(object sender, EventArgs e)
        {
            this.HookWindowProcedure();
        }
    }
}
