/*
 * Code-behind for the personal download window, bound to the shared PersonalDownloadVM instance.
 * Closing hides the window instead of destroying it, removes it from the common windows dictionary
 * and hands focus back to the main window. A left mouse-button release registers it in that
 * dictionary again.
 */
using System;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.PersonalDownload
{
    /// <summary>
    /// Interaction logic for PersonalDownload.xaml
    /// </summary>
    public partial class PersonalDownload : Window
    {
        /// <summary>
        /// Captured once, when the class is first initialized, from whichever thread does so; it is
        /// null if that thread has no synchronization context.
        /// </summary>
        internal static SynchronizationContext uiSyncContext = SynchronizationContext.Current;

        public PersonalDownload()
        {
            InitializeComponent();
            this.DataContext = PersonalDownloadVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(PersonDownload_sourceInitialized); ;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling after the base call overrides any Closing handler, so the window object
            // survives to be shown again.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void HandleMainWindow_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding keeps a single entry under this window's Name, now pointing
            // at this instance.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void PersonDownload_sourceInitialized(object sender, EventArgs e)
        {
            this.PreventCommandExecution();
            this.RemoveMinimizeButton();
        }
    }
}
