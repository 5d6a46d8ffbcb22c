/*
 * Window that binds a new ProxySettingVM, takes the application's main window as its owner and
 * applies ApplyWindowStyle once SourceInitialized fires.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Settings;
using Constants;
using System;
using System.Windows;
using System.Windows.Controls.Primitives;
using System.Windows.Controls;
namespace CommonFrontEnd.View.Settings
{
    /// <summary>
    /// Interaction logic for ProxySettings.xaml
    /// </summary>
    public partial class ProxySettings : Window
    {
        #region contructor

        public ProxySettings()
        {
            InitializeComponent();
            this.DataContext = new ProxySettingVM();
            this.Owner = System.Windows.Application.Current.MainWindow;
            // Subscribed in the constructor, so the handler is in place before showing the window
            // raises SourceInitialized.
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
