/*
 * Code-behind for a window bound to the view model from DoNotShowSettingVM.GetInstance and owned
 * by the main window. Closing saves its location, drops it from the windows dictionary and hides
 * it instead of closing it.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// DoNotShowSetting.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class DoNotShowSetting : Window
    {
        public DoNotShowSetting()
        {
            InitializeComponent();

            DataContext = DoNotShowSettingVM.GetInstance;
            Owner = Application.Current.MainWindow;

            SourceInitialized += (sender, e) => WindowExtensions.SetWindowStyle(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);

            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            // The owner is re-enabled in case it was disabled while this window was open, and then
            // focus returns to it.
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
    }
}
