using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM
    {
        /// <summary>
        /// The order processors name the log by its event.
        /// </summary>
        public static void WriteLogFiles(int eventType, TradeUMS oTradeUMS, CommonMessagingWindowModel cmodel, OrderModel oOrderModel)
        {
            WriteLogFiles(((EventsListener)eventType).ToString(), oTradeUMS, cmodel, oOrderModel);
        }

        /// <summary>
        /// A trade log, with no message or order.
        /// </summary>
        public static void WriteLogFiles(string Type, TradeUMS oTradeUMS)
        {
            WriteLogFiles(Type, oTradeUMS, null, null);
        }
    }
}
