/*
 * Shows the scrip block/unblock dialog over a ScripBlockUnblockVM. It starts hidden and is hidden
 * rather than destroyed when it closes. On closing it hands focus back to the owner and the main
 * window and leaves the shared window dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Admin;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Admin
{
    public partial class Scrip_Block_Unblock : Window
    {
        public Scrip_Block_Unblock()
        {
            InitializeComponent();
            if (Application.Current.MainWindow.IsLoaded)
                Owner = Application.Current.MainWindow;

            DataContext = new ScripBlockUnblockVM();

            SourceInitialized += Scrip_Block_Unblock_SourceInitialized;
            // The window is hidden straight after construction, so nothing appears until the
            // caller shows it.
            Hide();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // The close is cancelled so the instance and its view model survive to be shown again.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            Hide();
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        /// <summary>
        /// Swallowing Space keeps spaces out of the text boxes that use this handler.
        /// </summary>
        private void TextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);  // to remove previously added window name
            CommonFunctions.AddInWindowsDict(this);

        }

        /// <summary>
        /// SourceInitialized fires when the window's native handle first exists.
        /// </summary>
        private void Scrip_Block_Unblock_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
