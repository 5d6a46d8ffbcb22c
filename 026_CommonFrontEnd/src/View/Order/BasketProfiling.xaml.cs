/*
 * Basket profiling window bound to the shared BasketProfilingVM instance. List selection changes
 * go to the view model as add or remove scrip requests. Closing is turned into hiding, so the same
 * window and view model can be shown again after the values are reset.
 */
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using System.Windows.Threading;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for BasketProfiling.xaml
    /// </summary>
    public partial class BasketProfiling : Window
    {
        public BasketProfiling()
        {
            InitializeComponent();
            DataContext = BasketProfilingVM.GetInstance;
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(this.win_SourceInitialized);
        }

        private void BlinkOn_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            var listbox = sender as ListBox;

            // Both flags are raised before forwarding, so MainWindowVM sees the request as coming
            // from the basket.
            MainWindowVM.isRequestFromBasket = true;
            MainWindowVM.isReqSendingContinue = true;
            if (e.RemovedItems.Count == 0)
            {
                int count = listbox.SelectedItems.Count;
                // The last entry of SelectedItems is taken as the newly chosen scrip. The
                // SelectedItem null check stops count - 1 from becoming -1 when the selection is
                // empty.
                if (listbox.SelectedItem != null)
                    BasketProfilingVM.GetInstance.AddScripsClick(((BasketProfilingModel)listbox.SelectedItems[count - 1]).ScripCodeID, ((BasketProfilingModel)listbox.SelectedItems[count - 1]).Shares, "BSKPRFL");
            }
            else
            {
                // Only RemovedItems[0] is sent, with the removal tag. Items added in the same
                // change are not forwarded.
                BasketProfilingVM.GetInstance.AddScripsClick(((BasketProfilingModel)e.RemovedItems[0]).ScripCodeID, ((BasketProfilingModel)e.RemovedItems[0]).Shares, "BSKPRFLREM");
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // The saved location comes from the first BasketProfiling among the application
            // windows.
            BasketProfiling profiling = Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(profiling);
            BasketProfilingVM.GetInstance.ResetValues();
            Owner.Activate();
            MainWindowVM.isRequestFromBasket = false;
            // Cancelling the close keeps this instance alive for reuse. isRequestFromBasket is
            // cleared here, pairing with the selection handler that sets it.
            e.Cancel = true;
            CommonFunctions.RemoveFromWindowsDict(Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void DefPreviewMouseLeftButtonUP(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void win_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
