/*
 * Shows the scrip help window over a new ScripHelpVM and applies the focus fix once its native
 * window handle exists. A close request is cancelled and turned into a hide. Before hiding, the
 * window saves its location, re-enables and activates its owner, and drops its entry from the
 * windows dictionary.
 */
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for ScripHelp.xaml
    /// </summary>
    public partial class ScripHelp : Window
    {
        public ScripHelp()
        {
            InitializeComponent();

            DataContext = new ScripHelpVM();
            SourceInitialized += (a, e) =>
            {
                WindowExtensions.FixForceFocus(this);
            };
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling keeps this window object alive, so the Hide call below stands in for a
            // real close.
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
            MainWindowVM.FocusOnMainWindow();
        }
        /// <summary>
        /// Re-registers the window on a mouse-button event: the entry under Name is removed, then
        /// this window is added back.
        /// </summary>
        private void DragWindow(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
