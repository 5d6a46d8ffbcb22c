using System;
using BroadcastReceiver;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Hands the touchline of a scrip that a market information reply brought to the screens:
    /// to whoever subscribed to fncObjScripDetails, and to the order entry, which shows it when
    /// the scrip is the one being entered.
    /// </summary>
    public class TouchLineProcessor
    {
        private static TouchLineProcessor instance;

        /// <summary>Screens that follow the touchline of the scrips queried.</summary>
        public static Action<ScripDetails> fncObjScripDetails;

        public static TouchLineProcessor GetInstance => instance ?? (instance = new TouchLineProcessor());

        public void orderEntryDataFromTouchLineInformation(ScripDetails objScripDetails)
        {
            if (objScripDetails == null)
                return;
            OrderEntryVM.GetInstance.UpdateTouchlineValue(objScripDetails);
        }
    }
}
