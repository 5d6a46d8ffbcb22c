/*
 * Shows a scrip information window owned by the application's main window, with its view model
 * taken from ScripInfoVM.GetInstance rather than newly created. A close is cancelled and becomes a
 * hide, so later showings reuse this object. Before hiding, it saves its location, restores the
 * owner and unregisters itself. Afterwards it clears MainWindowVM.ScripInfoFlag and returns focus
 * to the main window.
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
    public partial class ScripInfo : Window
    {
        public ScripInfo()
        {
            InitializeComponent();

            DataContext = ViewModel.ScripInfoVM.GetInstance;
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
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            // This method always reaches this line on a close request, so the flag is reset on
            // every close, even though the close itself was cancelled.
            MainWindowVM.ScripInfoFlag = false;
            MainWindowVM.FocusOnMainWindow();
        }
        private void DragWindow(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
