/*
 * Window code-behind that binds a new INSTSettingsVM, makes the application's main window its
 * owner and applies ApplyWindowStyle once SourceInitialized fires. It does not override OnClosing,
 * so a close ends this instance.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Settings;
using Constants;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for InstSettings.xaml
    /// </summary>
    public partial class INSTSettings : Window
    {
        #region contructors
        public INSTSettings()
        {
            InitializeComponent();
            this.DataContext = new INSTSettingsVM();
            this.Owner = System.Windows.Application.Current.MainWindow;
            this.SourceInitialized += this.OnSourceInitialized;
        }
        #endregion

        #region SourceInitialized Event
        private void OnSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
        #endregion
    }
}
