/*
 * Window code-behind that loads its XAML and takes its DataContext from
 * 슥.InternetBoltSettingsViewModel.GetInstance, not from a view model built here; it sets no Owner
 * and applies no window style.
 */
using CommonFrontEnd.ViewModel.Settings;
using CommonFrontEnd.ViewModel;
using Constants;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for InternetBoltSettings.xaml
    /// </summary>
    public partial class InternetBoltSettings : Window
    {
        #region contructor
        public InternetBoltSettings()
        {
            InitializeComponent();
            DataContext = 슥.InternetBoltSettingsViewModel.GetInstance;
        }
        #endregion
    }

}
