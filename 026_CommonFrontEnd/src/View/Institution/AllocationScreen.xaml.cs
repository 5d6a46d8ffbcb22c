/*
 * Code-behind for the allocation window, bound to the shared AllocationViewModel instance and
 * owned by the main window. Closing only hides the window, a mouse release refreshes its entry in
 * the shared window dictionary, and a text filter screens what is typed into text boxes.
 */
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using AllocationViewModel = 슥.AllocationViewModel;

namespace CommonFrontEnd.View.Institution
{
    public partial class AllocationScreen
    {

        public AllocationScreen()
        {
            InitializeComponent();
            DataContext = AllocationViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (x, y) =>
            {
                this.ApplyWindowStyle();
            };
        }

        /// <summary>
        /// Setting Cancel keeps this object alive, so the window is hidden and can be shown again.
        /// Before hiding, it saves its location, re-enables the owner and removes its dictionary
        /// entry.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing and then adding by Name replaces this window's entry instead of adding a
            // duplicate.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void TextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
			// Any typed text that matches the pattern is swallowed and never reaches the box.
			Regex regex = new Regex(StringEnc.GetString("슥삙쏱붰뾄쿂Үꒆ艤㧦㛸"));
			if (regex.IsMatch(e.Text)) e.Handled = true;
			else e.Handled = false;
		}

	}
}
