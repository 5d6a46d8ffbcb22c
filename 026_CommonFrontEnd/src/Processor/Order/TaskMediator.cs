using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Passes the text that an order reply leaves for the screens to OrderProcessor's
    /// OrderResponseReceived listeners: the book's acceptance notice or the reason of a rejection.
    /// </summary>
    public static class TaskMediator
    {
        public static void OrderDummyMemory(OrderModel oOrderModel, string message)
        {
            OrderProcessor.OrderResponseReceived?.Invoke(message);
        }

        /// <summary>
        /// The notice for an order sent while the BOW request channel is down.
        /// </summary>
        public static void UpdateBowCallDll(OrderModel oOrderModel, string message)
        {
            OrderProcessor.OrderResponseReceived?.Invoke(message);
        }
    }
}
