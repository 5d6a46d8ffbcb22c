/*
 * Hosts the alert catcher settings dialog, owned by the main window, over a fresh
 * AlertCatcherSettingVM. Like the catcher window it is hidden rather than closed, saving its
 * position and returning focus to the owner, and it restores its position once the native window
 * exists. A radio button choice sets how many characters the two price boxes accept.
 */
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Alerts;
using System;
using System.Windows.Input;

namespace CommonFrontEnd.View.Alerts
{
    /// <summary>
    /// Interaction logic for AlertCatcherSetting.xaml
    /// </summary>
    public partial class AlertCatcherSetting : Window
    {
        public AlertCatcherSetting()
        {
            InitializeComponent();
            DataContext = new AlertCatcherSettingVM();
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += OnSourceInitialized;
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancel keeps this instance alive, and the Hide call below is what takes it out of
            // view.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void RadioButton_Checked(object sender, RoutedEventArgs e)
        {
            var rb = sender as RadioButton;
            if (rb != null)
            {
                // The tag picks the limit: "T" allows 10 characters in both price boxes and any
                // other tag allows 4, so moving away from "T" leaves at most 4 typeable
                // characters.
                string tag = rb.Tag.ToString();
                if(tag == "T")
                {
                    txt_PriceFrom.MaxLength = 10;
                    txt_PriceTo.MaxLength = 10;
                }else
                {
                    txt_PriceFrom.MaxLength = 4;
                    txt_PriceTo.MaxLength = 4;
                }
            }
        }

        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        void OnSourceInitialized(object sender, EventArgs e)
        {
            this.SetWindowsLocation();
        }
    }
}
