/*
 * Shows the view model returned by SensexGraphViewModel.GetInstance in a window owned by the main
 * window, and hides the window instead of closing it. On close it saves the location, re-enables
 * and activates the owner, and removes the window's entry through RemoveFromWindowsDict. It then
 * saves, removes and hides the first SensexGraphView found among the application's open windows.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.ComponentModel;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Controls.Primitives;
    using System.Windows.Input;
    public partial class SensexGraphView : TitleBarHelperClass
    {
        public SensexGraphView()
        {
            InitializeComponent();
            this.DataContext = SensexGraphViewModel.GetInstance;
            this.Owner = Application.Current.MainWindow;
            SourceInitialized += SettingSizeLocation;
        }
        protected override void OnClosing(CancelEventArgs eventArgs)
        {
            base.OnClosing(eventArgs);
            eventArgs.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();

            CommonFunctions.SetWindowsLocation(this);
            // FirstOrDefault may return this instance or another SensexGraphView. The
            // null-conditional calls below do nothing when no such window is open.
            CommonFunctions.SetWindowsLocation(Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault());
            CommonFunctions.RemoveFromWindowsDict(Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault()?.Name);
            Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault()?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private void ScrollViewer_GotMouseCapture(object sender, MouseEventArgs e)
        {
            // Any mouse capture by the scroll viewer marks scrolling as manual on the shared view
            // model. The flag is only written while it is still false, and nothing here resets it.
            if(!SensexGraphViewModel.GetInstance.IsManualScroll)
            {
                SensexGraphViewModel.GetInstance.IsManualScroll = true;
            }
        }

        /// <summary>
        /// Re-registers the window by removing its Name entry and adding it again.
        /// </summary>
        private void SettingSizeLocation(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void SettingSizeLocation(object sender, EventArgs e)
        {
            WindowExtensions.SetSizeAndLocation(this);
        }
    }
}
