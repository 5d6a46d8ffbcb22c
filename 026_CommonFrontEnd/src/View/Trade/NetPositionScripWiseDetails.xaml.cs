/*
 * Code-behind for a scrip-wise net position detail window whose grid columns depend on the session
 * role. The constructor binds a new NetPositionScripWiseDetailsVM and then shows or collapses four
 * columns, matched by header text, for admin or cp/user roles. Closing is cancelled and turned
 * into a hide after saving the location, restoring the owner and removing the window dictionary
 * entry.
 */
namespace CommonFrontEnd.View.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    using System;
    using System.ComponentModel;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Trade;
    using CommonFrontEnd.ViewModel.TradeTicker;

    public partial class NetPositionScripWiseDetails : TitleBarHelperClass
    {
        public NetPositionScripWiseDetails()
        {
            this.InitializeComponent();  
            this.DataContext  = new NetPositionScripWiseDetailsVM();
            this.Owner                 = Application.Current.MainWindow;
            this.SourceInitialized += this.WindowSourceInitialized;

            // A null or empty role skips every column change and leaves the visibility set in the
            // markup.
            if(!string.IsNullOrEmpty(SessionData.GETInstance.Role))
            {
                // The role is lower-cased before it is compared, so "Admin" or "ADMIN" also takes
                // this branch.
                if(SessionData.GETInstance.Role.ToLower() == "admin")
                {
                    // Admin layout: BAS PRICE is shown and CP CODE, A/C NAME and MKR NAME are
                    // collapsed. Headers must match this text exactly. A column with any other
                    // header keeps its markup visibility, and every header must be non-null
                    // because ToString is called on it.
                    foreach (DataGridColumn item in dataGrd.Columns)
                    {
                        if (item.Header.ToString() == "BAS PRICE")
                        {
                            item.Visibility = Visibility.Visible;
                        }
                        else if (item.Header.ToString() == "CP CODE")
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == "A/C NAME")
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == "MKR NAME")
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                    }
                }
                else if (SessionData.GETInstance.Role.ToLower() == "cp" || SessionData.GETInstance.Role.ToLower() == "user")
                {
                    foreach (DataGridColumn item in dataGrd.Columns)
                    {
                        if (item.Header.ToString() == "BAS PRICE")
                        {
                            item.Visibility = Visibility.Collapsed;
                        }
                        else if (item.Header.ToString() == "CP CODE")
                        {
                            item.Visibility = Visibility.Visible;
                        }
                        else if (item.Header.ToString() == "A/C NAME")
                        {
                            item.Visibility = Visibility.Visible;
                        }
                        else if (item.Header.ToString() == "MKR NAME")
                        {
                            item.Visibility = Visibility.Visible;
                        }
                    }
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            // The position is stored before the owner is re-enabled and the window hidden.
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void ObjSourceInitialized(object sender, MouseButtonEventArgs e)
        {
            // Removing by Name before adding leaves only one entry for this window.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void WindowSourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
