/*
 * Code-behind for a window bound to a personal-settings view model. Closing it only hides it, so
 * the same instance and its settings stay alive for the next time it is shown.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Trade;
using System.Windows;
using System.Windows.Controls;
namespace CommonFrontEnd.View.Trade
{
    /// <summary>
    /// Interaction logic for AD2TRFormat.xaml
    /// </summary>
    public partial class AD2TRFormat : TitleBarHelperClass
    {
        public AD2TRFormat()
        {
            InitializeComponent();
            this.DataContext = new CommonFrontEnd.ViewModel.PersonalDownload.PersonalSettingVM();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps the window from being destroyed, and Hide makes it vanish
            // instead.
            e.Cancel = true;
            this.Hide();
        }

        private void RadioButton_Checked(object sender, RoutedEventArgs e)
        {
        }


        private void RadioButton_Checked_1(object sender, RoutedEventArgs e)
        {
        }
    }
}
