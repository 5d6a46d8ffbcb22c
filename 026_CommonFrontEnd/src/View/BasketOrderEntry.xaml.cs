/*
 * Hosts basket order entry as a window that is hidden rather than destroyed on close, so the same
 * instance and the shared BasketOrderEntryVM singleton can be shown again. Closing resets
 * per-session flags on that view model and on MainWindowVM, saves the window location, re-enables
 * and activates the owner, drops the window from the window registry and returns focus to the main
 * window.
 */
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for BasketOrderEntry.xaml
    /// </summary>
    public partial class BasketOrderEntry : Window
    {
        public BasketOrderEntry()
        {
            InitializeComponent();
            DataContext = BasketOrderEntryVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += BasketOrderEntry_SourceInitialized;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            var burval = Application.Current.Windows.OfType<BasketOrderEntry>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(burval);
            // Because the singleton view model outlives the window, its reply text and prompt
            // state are cleared here so the next opening starts fresh.
            BasketOrderEntryVM.GetInstance.ViewReply = string.Empty;
            MainWindowVM.isRequestFromBasket = false;
            MainWindowVM.isRequestFromBatch = false;
            BasketOrderEntryVM.GetInstance.lastStoredResult = MessageBoxResult.Yes;
            BasketOrderEntryVM.GetInstance.DisplayMessageBoxForTEClientValidation = false;
            // Cancelling the close keeps the window object alive; the Hide call below takes its
            // place.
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
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void BasketOrderEntry_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
