/*
 * Shows a scrip name search window over a new ScripNameSearchVM, owned by the application's main
 * window, with the focus fix applied once its handle exists. Its closing override does not set
 * Cancel, so the close goes ahead after it restores the owner, unregisters the entry under Name
 * and refocuses the main window.
 */
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for ScripSearch.xaml
    /// </summary>
    public partial class scripNameSearch : TitleBarHelperClass
    {
        public scripNameSearch()
        {
            InitializeComponent();
            DataContext = new ScripNameSearchVM();
            Owner = Application.Current.MainWindow;
            SourceInitialized += (a, e) =>
            {
                WindowExtensions.FixForceFocus(this);
            };
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            MainWindowVM.FocusOnMainWindow();
        }
        /// <summary>
        /// Drops and re-adds the window's registration under Name on a mouse-button event.
        /// </summary>
        private void DragWindow(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
