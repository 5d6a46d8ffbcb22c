/*
 * Other-terminal window bound to the shared OtherTerminalVM instance. Closing re-enables the
 * institution instruction list and the owner window, then hides this window instead of closing it
 * so it can be shown again. Typed input in the field wired to AuthKeyInput is limited to the
 * characters 2 and 4.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;

namespace CommonFrontEnd.View.OtherTerminal
{
    /// <summary>
    /// Interaction logic for OtherTerminal.xaml
    /// </summary>
    public partial class OtherTerminal : Window
    {
        public OtherTerminal()
        {
            InitializeComponent();
            DataContext = OtherTerminalVM.GetInstance;
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(this.win_SourceInitialized);
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            InstitutionInstructionListViewModel.GetInstance.IsEnableInstInstructionList = true;
            // base.OnClosing raises Closing before Cancel is set, so listeners still run even
            // though the window only hides.
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private void AuthKeyInput(object sender, System.Windows.Input.TextCompositionEventArgs e)
        {
            // The pattern matches whenever the typed text holds any character other than '2' or
            // '4'. Such input is marked handled and rejected: "3" or "4a" is blocked, while "4" or
            // "24" passes.
            System.Text.RegularExpressions.Regex re = new System.Text.RegularExpressions.Regex("[^24]+");
            if (re.IsMatch(e.Text))
                e.Handled = true;
            else
                e.Handled = false;
        }

        /// <summary>
        /// Each left-button release removes this window's entry by Name and adds it again,
        /// refreshing its place in the windows dictionary.
        /// </summary>
        private void DefPreviewMouseLeftButtonUP(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void win_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
