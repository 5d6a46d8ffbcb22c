/*
 * Code-behind for a window bound to the view model from DealerTraderViewModel.GetInstance and
 * owned by the main window. Closing only hides it, so the same instance can be shown again. A left
 * mouse release registers it afresh in the shared windows dictionary.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for DealerTraderView.xaml
    /// </summary>
    public partial class DealerTraderView : Window
    {
        public DealerTraderView()
        {
            InitializeComponent();

            DataContext = DealerTraderViewModel.GetInstance;
            Owner = Application.Current.MainWindow;

            SourceInitialized += (sender, e) => WindowExtensions.SetWindowStyle(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);

            // Cancelling the close keeps the window alive; otherwise WPF would close it and it
            // could not be shown again.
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

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding leaves this instance as the entry under its Name.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
