/*
 * Login window that binds to the LoginScreenVM instance and belongs to the main window. Closing
 * hides it instead of destroying it, and clicks re-register it in the common window dictionary.
 */
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Login
{
    /// <summary>
    /// Interaction logic for LoginScreen.xaml
    /// </summary>
    public partial class LoginScreen
    {
        public LoginScreen()
        {
            InitializeComponent();
            DataContext = LoginScreenVM.GETInstanceLogin;
            SourceInitialized += (a, e) =>
            {
                this.InvokeMouseDown();
            };
            // As the owner, the main window keeps this window above it and closes it too.
            Owner = Application.Current.MainWindow;
            SubComboBox.SelectionChanged += (a, e) =>
            {
                var cmb = (System.Windows.Controls.ComboBox)a;
                // Clearing the selection at once means the combo never keeps a chosen item.
                cmb.SelectedItem = null;
            };
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling and hiding keeps this instance for reuse. Its dictionary entry is removed
            // and focus returns to the main window.
            e.Cancel = true;
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void GridMain_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Remove-then-add re-registers this window under its Name after a left-click.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
