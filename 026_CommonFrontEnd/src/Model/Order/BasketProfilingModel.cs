/*
 * Declares four small data types. BasketProfilingModel is a basket row for profiling, and its
 * value, ApproxQty, percent1, percents and quantity setters notify bindings. BModel pairs an
 * integer key with a long share count. MktCap pairs a scrip code with a market capitalisation,
 * both as longs. AdvanceOrderViewModel keeps every field of an order as text and notifies on each
 * set.
 */
using CommonFrontEnd.ViewModel;
using Utilities;
using MultiLegMW;

namespace CommonFrontEnd.Model.Order
{
    /// <summary>
    /// Carries the same trailing members as BasketOEModel with identical names, types and
    /// notification behaviour, but without any of the order-entry fields.
    /// </summary>
    public class BasketProfilingModel : BaseViewModel
    {
        public long LTPInPa { get; set; }
        public double SuggestedValueForMinQty { get; set; }

        public string UniqueKey { get; set; }

        public string ScripCodeID { get; set; }

        double g_value;
        /// <summary>
        /// Within this setter, value is the setter's implicit parameter, so the assignment stores
        /// the incoming double into g_value.
        /// </summary>
        public double value { get { return g_value; } set { g_value = value; NotifyPropertyChanged("value"); } }

        public long ScripCode { get; set; }

        int g_approxQty;
        public int ApproxQty { get { return g_approxQty; } set { g_approxQty = value; NotifyPropertyChanged("ApproxQty"); } }

        /// <summary>
        /// Unlike percent1 and percents, percent raises no change notification, so later
        /// assignments are not announced.
        /// </summary>
        public double percent { get; set; }

        double g_percent1;
        public double percent1 { get { return g_percent1; } set { g_percent1 = value; NotifyPropertyChanged("percent1"); } }

        string g_percents;
        public string percents { get { return g_percents; } set { g_percents = value; NotifyPropertyChanged("percents"); } }

        double g_quanity;
        public double quantity { get { return g_quanity; } set { g_quanity = value; NotifyPropertyChanged("quantity"); } }

        public string Weightage { get; set; }

        public string LTP { get; set; }

        public string Shares { get; set; }

    }

    /// <summary>
    /// Plain holder with no base class and no notifications; key is an int and share a long.
    /// </summary>
    public class BModel
    {
        public int key { get; set; }
        public long share { get; set; }

    }

    /// <summary>
    /// Both members are long, so a market cap above the int range still fits.
    /// </summary>
    public class MktCap
    {
        public long ScripCode { get; set; }
        public long MarketCap { get; set; }
    }

    /// <summary>
    /// Every field is a string, so quantity, disclosed quantity and price hold text rather than
    /// numbers, and any parsing is left to the code that reads them.
    /// </summary>
    public class AdvanceOrderViewModel : BaseViewModel
    {
        string bOrS;
        string scripCodeId;
        string quantity;
        string disclosedQuantity;
        string price;
        string clientId;
        string clientType;
        string retaintionType;
        string reply;

        /// <summary>
        /// Each setter stores the text and then notifies using the literal property name.
        /// </summary>
        public string BuyerOrSeller { get { return bOrS; } set { bOrS = value; NotifyPropertyChanged("BuyerOrSeller"); } }
        public string ScripCodeId { get { return scripCodeId; } set { scripCodeId = value; NotifyPropertyChanged("ScripCodeId"); } }
        public string Quantity { get { return quantity; } set { quantity = value; NotifyPropertyChanged("Quantity"); } }
        public string DisclosedQuantity { get { return disclosedQuantity; } set { disclosedQuantity = value; NotifyPropertyChanged("DisclosedQuantity"); } }
        public string Price{ get { return price; } set { price = value; NotifyPropertyChanged("Price"); } }
        public string ClientId { get { return clientId; } set { clientId = value; NotifyPropertyChanged("ClientId"); } }
        public string ClientType { get { return clientType; } set { clientType = value; NotifyPropertyChanged("ClientType"); } }
        public string RetaintionType { get { return retaintionType; } set { retaintionType = value; NotifyPropertyChanged("RetaintionType"); } }
        public string Reply { get { return reply; } set { reply = value; NotifyPropertyChanged("Reply"); } }


    }
}
