using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The classic pending order book: the orders still pending at the exchange (from the order
    /// memory), keyed by order key, and the book's reply line.
    /// </summary>
    public class PendingOrderClassicVM : BaseViewModel
    {
        private static PendingOrderClassicVM instance;

        public static PendingOrderClassicVM GETInstance => instance ?? (instance = new PendingOrderClassicVM());

        /// <summary>The number of pending orders the book shows.</summary>
        public static int Pendingcount;

        public ObservableCollection<OrderModel> PendingOrders { get; } = new ObservableCollection<OrderModel>();

        public Dictionary<string, OrderModel> PendingOrderKeyInfo { get; } = new Dictionary<string, OrderModel>();

        private string reply = string.Empty;
        public string Reply { get { return reply; } set { reply = value; NotifyPropertyChanged(nameof(Reply)); } }

        private int selectedIndex = -1;
        public int SelectedIndex { get { return selectedIndex; } set { selectedIndex = value; NotifyPropertyChanged(nameof(SelectedIndex)); } }

        /// <summary>The column the user picked to sort or filter on.</summary>
        public string selectedColoumnName { get; set; }

        /// <summary>The scrip selected in the touchline when the book opened.</summary>
        public string SelectedTouchLineScripID { get; set; }

        /// <summary>Set while the total quantity box should not take the focus back.</summary>
        public bool IgnoreTotQtyFocus { get; set; }

        private PendingOrderClassicVM()
        {
            if (MemoryManager.OrderDictionary == null) return;
            foreach (OrderModel order in MemoryManager.OrderDictionary.Values.Where(o => o.PendingQuantity > 0 && o.InternalOrderStatus != Enumerations.OrderExecutionStatus.Return.ToString()))
            {
                PendingOrders.Add(order);
                if (!string.IsNullOrEmpty(order.OrderKey)) PendingOrderKeyInfo[order.OrderKey] = order;
            }
            Pendingcount = PendingOrders.Count;
            OrderProcessor.OnOrderResponseReceived += OrderResponseReceived;
        }

        /// <summary>
        /// An order's reply or trade keeps it in the book while it is live at the exchange with a
        /// quantity pending; any other state takes it out.
        /// </summary>
        private void OrderResponseReceived(object data, string internalOrderStatus)
        {
            OrderModel order = data as OrderModel;
            if (order == null)
                return;
            Action update = () =>
            {
                RemoveOrderFromCollection(order);
                if (order.PendingQuantity > 0 && (internalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() || internalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString()))
                {
                    PendingOrders.Add(order);
                    if (!string.IsNullOrEmpty(order.OrderKey)) PendingOrderKeyInfo[order.OrderKey] = order;
                    Pendingcount = PendingOrders.Count;
                }
            };
            // The screens' thread is looked up in a step that is skipped where WPF can't load
            // (Mono); there the book is updated on the reply's thread.
            bool dispatched = false;
            CommonFunctions.ScreenUpdate(() => dispatched = OnScreensThread(update));
            if (!dispatched)
                update();
        }

        /// <summary>
        /// Hands the update to the application's thread when it runs elsewhere; false when the
        /// caller is on that thread or there is no application.
        /// </summary>
        private static bool OnScreensThread(Action update)
        {
            if (System.Windows.Application.Current?.Dispatcher == null || System.Windows.Application.Current.Dispatcher.CheckAccess())
                return false;
            System.Windows.Application.Current.Dispatcher.BeginInvoke(update);
            return true;
        }

        public void RemoveOrderFromCollection(OrderModel order)
        {
            OrderModel shown = PendingOrders.FirstOrDefault(o => o == order || (!string.IsNullOrEmpty(o.OrderKey) && o.OrderKey == order?.OrderKey));
            if (shown != null) PendingOrders.Remove(shown);
            Pendingcount = PendingOrders.Count;
        }

        /// <summary>Selects the given row (1 is the first) when the book is shown.</summary>
        public void ShowFocusFirstTime(int row)
        {
            SelectedIndex = PendingOrders.Count == 0 ? -1 : System.Math.Min(row, PendingOrders.Count) - 1;
        }
    }
}
