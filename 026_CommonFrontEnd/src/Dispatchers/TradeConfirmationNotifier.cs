using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Dispatchers
{
    /// <summary>
    /// Tells the user of a trade confirmed online: side, quantity, scrip and rate, in the fading
    /// popup, which needs no answer.
    /// </summary>
    public static class TradeConfirmationNotifier
    {
        public static void NotifyTradeConfirmation(TradeUMS trade)
        {
            if (trade == null)
                return;
            string side = trade.BSFlag == "B" ? "Bought" : "Sold";
            string scrip = string.IsNullOrEmpty(trade.ScripID) ? trade.ScripCode.ToString() : trade.ScripID;
            Toast.PopUp.ShowMsg(string.Format("{0} {1} {2} @ {3}", side, trade.LastQty, scrip, trade.RateInRupeesString), "Trade Confirmation", "INFORMATION");
        }
    }
}
