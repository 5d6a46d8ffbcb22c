/*
 * Shows a second scrip information window, bound to ScripInfoVM3.GetInstance and owned by the
 * application's main window, with the focus fix applied once its handle exists. A close is
 * cancelled and turned into a hide. The owner is re-enabled, focused and activated, the entry
 * under Name leaves the windows dictionary, and focus goes back to the main window.
 */
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for ScripInfo.xaml
    /// </summary>
    public partial class ScripInfo3 : Window
    {
        public ScripInfo3()
        {
            InitializeComponent();
            DataContext = ViewModel.ScripInfoVM3.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (a, e) =>
            {
                WindowExtensions.FixForceFocus(this);
            };
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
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
        private void DragWindow(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

    }
}
