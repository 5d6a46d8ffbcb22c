/*
 * Code-behind for the admin trade book window. The constructor binds a new AdminTradeViewVM and
 * shows or hides grid columns according to the session role. Closing only hides the window and
 * drops its registry entry. ShowTradeBook can then find the hidden instance among the
 * application's windows, restore its saved position, and show and register it again. It reloads
 * trades only when the global manual-load flag asks for it.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Input;
namespace CommonFrontEnd.View.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Interaction logic for Saudas_Admin.xaml
    /// </summary>
    public partial class Saudas_Admin : TitleBarHelperClass
    {
        public Saudas_Admin()
        {
            InitializeComponent();
            this.DataContext = new AdminTradeViewVM();
            SourceInitialized += (sender, args) => WindowExtensions.FixWindow(this);
            // With a null or empty role, every column keeps its XAML visibility.
            if (!string.IsNullOrEmpty(SessionData.GETInstance.Role))
            {
                // Administrators lose the Dealer and Group columns. The role is lower-cased before
                // comparing, so it only matches a lower-case constant.
                if (SessionData.GETInstance.Role.ToLower() == StaticStrings.Administrator)
                {
                    foreach (var item in dgAdminTrade.Columns)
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
                    foreach (var item in dgAdminTrade.Columns)
                    {
                        if (item.Header.ToString() == StaticStrings.Administrator)
                        {
                            item.Visibility = Visibility.Visible;
                        }
                        else if (item.Header.ToString() == StaticStrings.Scode)
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == StaticStrings.DealerName)
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == StaticStrings.BrokerName)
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
            // The close is cancelled and the window hidden, so the instance stays in
            // Application.Current.Windows for ShowTradeBook to reuse.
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
            return;
        }


        /// <summary>
        /// Opens the trade book (the menu's Saudas sets UtilityTradeDetails.LoadManual_SaudasWindow):
        /// the open window is raised, or a new one shown, and while the flag is set it lists the
        /// trade memory and clears the flag.
        /// </summary>
        public static void ShowTradeBook()
        {
            // A hidden window still belongs to the application's window list, so an earlier
            // instance is reused together with its view model. A new window is built only when
            // none exists.
            Saudas_Admin saudas = Application.Current.Windows.OfType<Saudas_Admin>().FirstOrDefault() ?? new Saudas_Admin();
            saudas.Owner = Application.Current.MainWindow;
            // The saved location is applied before Show so the window appears in place.
            CommonFunctions.GetWindowsLocation(saudas);
            saudas.Show();
            if (saudas.WindowState == WindowState.Minimized)
                saudas.WindowState = WindowState.Normal;
            saudas.Activate();
            CommonFunctions.AddInWindowsDict(saudas);
            // The flag is read after the window is visible. Clearing it means later calls only
            // raise the window, with no reload, until something sets the flag again.
            if (Global.UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow)
            {
                ((AdminTradeViewVM)saudas.DataContext).LoadTrades();
                Global.UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow = false;
            }
        }

        private void Grid_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Pressing the grid removes and re-adds the registry entry for this window.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
