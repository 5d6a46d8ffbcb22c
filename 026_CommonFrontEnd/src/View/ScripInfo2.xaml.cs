/*
 * Shows the view model returned by ScripInfoVM.GetInstance in a window owned by the main window.
 * Closing the window hides it instead of destroying it, so the same window object can be shown
 * again. On close it hands focus back to the owner, removes its entry through
 * RemoveFromWindowsDict and clears MainWindowVM.ScripInfoFlag.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Interop;

    /// <summary>
    /// Interaction logic for ScripInfo.xaml.
    /// </summary>
    public partial class ScripInfo2 : Window
    {
        #region CONSTRUCTOR
        public ScripInfo2()
        {
            this.InitializeComponent();

            this.DataContext = ScripInfoVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
            // Size and location are applied once the native window handle exists.
            SourceInitialized += SettingSizeLocation;
        }
        #endregion

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Setting Cancel after base.OnClosing overrides whatever any Closing handler chose,
            // which keeps the window alive for the Hide call below.
            e.Cancel = true;
            {
                if (this.Owner != null)
                {
                    this.Owner.IsEnabled = true;
                    this.Owner.Focus();
                    this.Owner.Activate();
                }

                CommonFunctions.RemoveFromWindowsDict(this.Name);
                this.Hide();
                MainWindowVM.ScripInfoFlag = false;
                MainWindowVM.FocusOnMainWindow();
            }
        }

        private void SettingSizeLocation(object sender, System.Windows.Input.MouseButtonEventArgs e)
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
