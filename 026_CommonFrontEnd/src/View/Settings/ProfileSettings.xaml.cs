/*
 * A settings window bound to a new SettingsVM that, when closed, refreshes order profiling state,
 * restores its owner and hides itself rather than closing, so the same instance can be shown
 * again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Settings;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for ProfileSettings.xaml
    /// </summary>
    public partial class ProfileSettings : Window
    {
        public ProfileSettings()
        {
            InitializeComponent();
            DataContext = new SettingsVM();
        }
        #region Closing ProfileSettings Window
        protected override void OnClosing(CancelEventArgs e)
        {
            var instanceOrderProfile = System.Windows.Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (instanceOrderProfile != null)
            {
                // The first open ProfileSettings is checked, not necessarily this one; selection 4
                // of AlgoParamControl additionally reloads order profiling, while Visibility runs
                // for any selection.
                if (instanceOrderProfile.AlgoParamControl.SelectedIndex == 4)
                    CommonFrontEnd.ViewModel.Profiling.OrderProfilingVM.GetInstance.OrderProfilingLoaded_Load();
                ViewModel.Profiling.OrderProfilingVM.GetInstance.Visibility();
            }
            base.OnClosing(e);
            // Cancelling after base.OnClosing keeps the window object alive; Hide below takes the
            // place of closing.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            // The window leaves the dictionary while hidden, and a later click adds it back.
            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            ViewModel.MainWindowVM.FocusOnMainWindow();
        }
        #endregion

        #region Remove From Window Collection

        #region Profile Settings Window
        private void ProfileSettingsWindow_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding leaves exactly this instance stored under Name, whether or
            // not an entry already existed.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        #endregion
        #endregion
    }
}
