/*
 * User control whose code-behind only loads its XAML and binds it to a new BoltSettingsVM, so each
 * control instance gets its own view model state.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Settings;
using Constants;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for BoltSettings.xaml
    /// </summary>
    public partial class BoltSettings : UserControl
    {
        #region Contructors
        public BoltSettings()
        {
            InitializeComponent();
            DataContext = new BoltSettingsVM();

        }
        #endregion

    }
}
