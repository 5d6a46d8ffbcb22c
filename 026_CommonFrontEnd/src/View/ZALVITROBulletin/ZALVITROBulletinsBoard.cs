/*
 * Shows the bulletin board with a new view model for each window, owned by the main window.
 * Closing is cancelled and the window hidden, then it leaves the window dictionary and focus
 * returns to the main window. Clicks re-register it in the dictionary, and its icon is removed
 * once the native handle exists.
 */
using System;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.ZALVITROBulletin
{
    /// <summary>
    /// Interaction logic for ZALVITROBulletinsBoard.xaml
    /// </summary>
    public partial class ZALVITROBulletinsBoard : Window
    {
        #region Constructor        
        public ZALVITROBulletinsBoard()
        {
            this.InitializeComponent();
            this.DataContext = new ZALVITROBulletinsBoardVM();
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += Window_SourceInitialized;
        }
        #endregion
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Set after the base handler, so the window is hidden and can be shown again rather
            // than closed.
            e.Cancel = true;
            // Unlike the other windows here, no location is saved and the owner is not re-enabled
            // before hiding.
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            CommonFrontEnd.ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removes the entry under this Name, then adds the window back.
            Common.CommonFunctions.RemoveFromWindowsDict(this.Name);
            Common.CommonFunctions.AddInWindowsDict(this);
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            Common.WindowExtensions.RemoveIcon(this);
        }
    }
}
