/*
 * Shows a centred window with the KRA status and the broker contact details passed to its
 * constructor. These are held by a new UserKRAStatusViewModel, and the window's single button
 * closes it.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Windows;

    /// <summary>
    /// Interaction logic for UserKRAStatus.xaml
    /// </summary>
    public partial class UserKRAStatus : Window
    {
        /// <summary>
        /// Holds the most recently constructed instance; earlier instances are no longer referenced
        /// here.
        /// </summary>
        public static UserKRAStatus userKRAStatusWindow;

        public UserKRAStatus(string KRAStatus, string BrokerName, string BrokerPhoneNo, string BrokerEmail)
        {
            this.InitializeComponent();

            this.WindowStartupLocation = System.Windows.WindowStartupLocation.CenterScreen;

            this.DataContext = new UserKRAStatusViewModel(KRAStatus, BrokerName, BrokerPhoneNo, BrokerEmail);
            SourceInitialized += SettingSizeLocation;

            // Removing the Name entry before adding it keeps a single registration for this
            // window.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
            if (this != null)
            {
                userKRAStatusWindow = this;
            }
        }
        private void Yes_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void SettingSizeLocation(object sender, EventArgs e)
        {
            WindowExtensions.SetSizeAndLocation(this);
        }
    }
}
