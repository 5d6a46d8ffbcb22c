/*
 * Code-behind for the client-wise net position window. The constructor binds a fresh
 * NetPositionClientWiseVM, makes the main window the owner, and then hides grid columns according
 * to the session role. Closing is turned into a hide, so the instance and its view model survive
 * and can be shown again. The window's registry entry is dropped on close and restored when the
 * grid is pressed.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
namespace CommonFrontEnd.View.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Interaction logic for NetPositionClientWise.xaml
    /// </summary>
    public partial class NetPositionClientWise : TitleBarHelperClass
    {
        public bool IsWindowLoaded { get; set; }

        public NetPositionClientWise()
        {
            InitializeComponent();
            this.DataContext = new NetPositionClientWiseVM();
            this.Owner = Application.Current.MainWindow;
            IsWindowLoaded = true;
            this.SourceInitialized += (sender, args) => WindowExtensions.FixWindow(this);

            // A null or empty role skips all column changes, leaving every column as the XAML
            // defines it.
            if (!string.IsNullOrEmpty(SessionData.GETInstance.Role))
            {
                // The role is lower-cased before the comparison, so it matches only if the
                // StaticStrings value is lower-case too. Administrators lose the Dealer and Group
                // columns.
                if (SessionData.GETInstance.Role.ToLower() == StaticStrings.Administrator)
                {
                    foreach (var item in dgBeParticipantWise.Columns)
                    {
                        if (item.Header.ToString() == StaticStrings.Dealer)
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == StaticStrings.Group)
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                    }
                }
                else if (SessionData.GETInstance.Role.ToLower() == StaticStrings.Broker || SessionData.GETInstance.Role.ToLower() == StaticStrings.Dealer)
                {
                    foreach (var item in dgBeParticipantWise.Columns)
                    {
                        if (item.Header.ToString() == StaticStrings.Brokerage || item.Header.ToString() == StaticStrings.Parked)
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                    }
                }
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps the window alive; it is hidden further down instead. Its
            // location is saved first.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void Grid_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Removing and then re-adding refreshes this window's registry entry whenever the grid
            // is pressed.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
