/*
 * Loads the rows of the returned orders from the order memory once, at construction, and then
 * follows the order processor's reply event, so that each later reply adds, refreshes or removes
 * one row matched by its order key. A row change runs on the WPF dispatcher's thread whenever a
 * reply arrives on another thread, because the grid is bound to the collection. RecordCount is set
 * again after every change, so it always matches the number of rows.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// View model of the returned orders window: one row for each order the exchange returned
    /// (status Return in the order memory), kept current by the order replies; Escape hides the
    /// window.
    /// </summary>
    public class ReturnedOrderVM : BaseViewModel
    {
        public ObservableCollection<ReturnedOrderModel> ReturnedOrderCollection { get; } = new ObservableCollection<ReturnedOrderModel>();

        private int recordCount;
        public int RecordCount
        {
            get { return recordCount; }
            set { recordCount = value; NotifyPropertyChanged(nameof(RecordCount)); }
        }

        private RelayCommand closeWindowsOnEscape;
        public RelayCommand CloseWindowsOnEscape => closeWindowsOnEscape ?? (closeWindowsOnEscape = new RelayCommand(HideWindow));

        public ReturnedOrderVM()
        {
            if (MemoryManager.OrderDictionary != null)
            {
                // Only orders whose internal status is exactly Return get a row here; pending or
                // traded orders never appear.
                foreach (OrderModel order in MemoryManager.OrderDictionary.Values.Where(o => o.InternalOrderStatus == OrderExecutionStatus.Return.ToString()))
                    ShowOrder(order);
            }
            OrderProcessor.OnOrderResponseReceived += OrderResponseReceived;
        }

        /// <summary>A reply for a returned order adds or refreshes its row; any other status removes it.</summary>
        private void OrderResponseReceived(object data, string internalOrderStatus)
        {
            OrderModel order = data as OrderModel;
            if (order == null)
                return;
            Action update = () =>
            {
                if (internalOrderStatus == OrderExecutionStatus.Return.ToString())
                    ShowOrder(order);
                else
                    RemoveOrder(order.OrderKey);
            };
            // When there is no application or dispatcher, or the reply is already on the screen's
            // thread, the update runs at once. Otherwise BeginInvoke queues it, so the row changes
            // only after this method has returned.
            if (Application.Current?.Dispatcher != null && !Application.Current.Dispatcher.CheckAccess())
                Application.Current.Dispatcher.BeginInvoke(update);
            else
                update();
        }

        private void ShowOrder(OrderModel order)
        {
            // The scrip's decimal count is used to format Rate and TriggertRate from the raw
            // prices, while rateInPaise keeps the unformatted price.
            int decimals = CommonFunctions.GetDecimal(order.ScripCode);
            ReturnedOrderModel row = new ReturnedOrderModel
            {
                OrderKey = order.OrderKey,
                BuySell = order.BuySellIndicator,
                SCode = order.ScripCode,
                ScripID = order.Symbol,
                TotalQty = order.PendingQuantity,
                RevQty = order.RevealQty,
                rateInPaise = order.Price,
                Rate = CommonFunctions.ChangeLimitRate(order.Price, decimals),
                TriggertRate = CommonFunctions.ChangeLimitRate(order.TriggerPrice, decimals),
                ClientID = order.ClientId,
                ClientType = order.ClientType,
                RetainTill = order.OrderRetentionStatus,
                ReturnReason = order.Reason,
                CPCode = order.ParticipantCode,
                OrdID = order.OrderId,
                OnlyOrderID = order.OrderId,
                OrderType = order.OrderType,
                ActionBy = order.ActionBy,
                segment = order.Segment,
                Timeonly = order.Time
            };
            row.RateString = row.Rate;
            // FirstOrDefault gives null when no row has the key, and IndexOf(null) then gives -1,
            // so the order is added. A second Return reply for a key already shown at index 2
            // replaces that row in place, leaving the count unchanged and avoiding a duplicate
            // row.
            int index = ReturnedOrderCollection.IndexOf(ReturnedOrderCollection.FirstOrDefault(r => r.OrderKey == order.OrderKey));
            if (index >= 0)
                ReturnedOrderCollection[index] = row;
            else
                ReturnedOrderCollection.Add(row);
            RecordCount = ReturnedOrderCollection.Count;
        }

        private void RemoveOrder(string orderKey)
        {
            ReturnedOrderModel row = ReturnedOrderCollection.FirstOrDefault(r => r.OrderKey == orderKey);
            // A reply for an order that has no row removes nothing, but the count is still set
            // again.
            if (row != null)
                ReturnedOrderCollection.Remove(row);
            RecordCount = ReturnedOrderCollection.Count;
        }

        private void HideWindow(object parameter)
        {
            // Closes the first open ReturnedOrders window, if there is one; with none open the
            // command does nothing.
            ReturnedOrders window = Application.Current.Windows.OfType<ReturnedOrders>().FirstOrDefault();
            window?.Close();
        }
    }
}
