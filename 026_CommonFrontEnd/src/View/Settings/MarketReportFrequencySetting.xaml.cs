/*
 * Window that binds a new MarketMoverFrequencySettingsVM and makes the application's main window
 * its owner; unlike the other settings windows here, it hooks no SourceInitialized styling.
 */
using CommonFrontEnd.ViewModel.Settings;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for MarketReportFrequencySetting.xaml
    /// </summary>
    public partial class MarketReportFrequencySetting : Window
    {
        #region contructors
        public MarketReportFrequencySetting()
        {
            InitializeComponent();

            this.DataContext = new MarketMoverFrequencySettingsVM();
            this.Owner = System.Windows.Application.Current.MainWindow;

        }
        #endregion
    }
}
