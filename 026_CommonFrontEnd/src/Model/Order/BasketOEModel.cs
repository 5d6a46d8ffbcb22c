/*
 * Holds one row of basket order-entry data. Order parameters such as exchange, segment, client and
 * retention are plain auto-properties that raise no change notification. The live fields (price,
 * quantities, scrip name, side, reply text, value, approximate quantity and the percent text and
 * number) call NotifyPropertyChanged from their setters. Each of those setters passes the
 * property's own name, including lowercase ones such as value, percents and quantity. The basket
 * profiling row in BasketProfilingModel repeats the trailing group of members with the same names
 * and the same notifying pattern.
 */
using CommonFrontEnd.ViewModel;
using Utilities;
using MultiLegMW;

namespace CommonFrontEnd.Model.Order
{
    /// <summary>
    /// Model for Filling Data Inthe Basket OEView page
    /// </summary>

    public partial class BasketOEModel : BaseViewModel
    {

        public bool userBasketOrNot { get; set; }
        public int SliceID { get; set; }
        public int PartialMsgTag { get; set; }
        public string Exchange { get; set; } 
        public string Segment { get; set; } 
        public string OrderAction { get; set; } 
        public string OrderType { get; set; }
        public string ClientType { get; set; } 
        public int MarketLot { get; set; }
        /// <summary>
        /// MessageTag is a uint here, while BaseMemberQuery keeps its MessageTag as an int.
        /// </summary>
        public uint MessageTag { get; set; }
        public string ClientId { get; set; }
        public int ScreenId { get; set; }
        public string OrderRetentionStatus { get; set; } 
        public ushort PartitionID { get; set; } 
        public string MarketSegmentID { get; set; } 
        public string ExecInst { get; set; }
        public string FreeText3 { get; set; }
        public string Filler_c { get; set; } 
        public int RevealQty { get; set; }
        public long TriggerPrice { get; set; }
        public string ParticipantCode { get; set; } 
        public string ProtectionPercentage { get; set; } 
        public string SliceRefID { get; set; } 
        public string ValueS { get; set; }
        public bool BasketResubmit { get; set; }
        public string AvgPriceS { get; set; }
        public double SuggestedBasketValue { get; set; }
        public double SuggestedValueForMinQty { get; set; }

        public long LTPInPa { get; set; }
        

        /// <summary>
        /// Price is a long, like TriggerPrice and LTPInPa, so it holds a whole-number amount rather
        /// than a fractional one.
        /// </summary>
        long price;
        /// <summary>
        /// Each of these setters stores the value and then calls NotifyPropertyChanged on every
        /// assignment, with no equality check in this class, so setting the same number twice still
        /// notifies twice.
        /// </summary>
        public long Price { get { return price; } set { price = value; NotifyPropertyChanged("Price"); } }

        int orgQty;
        public int OriginalQty { get { return orgQty; } set { orgQty = value; NotifyPropertyChanged("OriginalQty"); } }

        int actualQty;
        public int ActualQty { get { return actualQty; } set { actualQty = value; NotifyPropertyChanged("ActualQty"); } }

        int execQty;
        public int ExecQty { get { return execQty; } set { execQty = value; NotifyPropertyChanged("ExecQty"); } }

        int killQty;
        public int KillQty { get { return killQty; } set { killQty = value; NotifyPropertyChanged("KillQty"); } }

        /// <summary>
        /// Starts as string.Empty, so ScripName is never null before its first assignment, unlike
        /// the other string fields here, which default to null.
        /// </summary>
        string scripName = string.Empty;
        public string ScripName { get { return scripName; } set { scripName = value; NotifyPropertyChanged("ScripName"); } }

        string buySellInd;
        public string BuySellIndicator { get { return buySellInd; } set { buySellInd = value; NotifyPropertyChanged("BuySellIndicator"); } }

        string reply;
        public string ReplyText { get { return reply; } set { reply = value; NotifyPropertyChanged("ReplyText"); } }

        public string UniqueKey { get; set; }

        public string ScripCodeID { get; set; }

        /// <summary>
        /// Inside the setter of the lowercase value property, value is the setter's implicit
        /// parameter and not the property itself, so g_value = value stores the incoming number.
        /// </summary>
        double g_value;
        public double value { get { return g_value; } set { g_value = value; NotifyPropertyChanged("value"); } }

        public long ScripCode { get; set; }

        int g_approxQty;
        public int ApproxQty { get { return g_approxQty; } set { g_approxQty = value; NotifyPropertyChanged("ApproxQty"); } }

        /// <summary>
        /// percent is a plain auto-property that raises no notification, whereas percent1 and
        /// percents below notify on every set.
        /// </summary>
        public double percent { get; set; }

        double g_percent1;
        public double percent1 { get { return g_percent1; } set { g_percent1 = value; NotifyPropertyChanged("percent1"); } }

        string g_percents;
        public string percents { get { return g_percents; } set { g_percents = value; NotifyPropertyChanged("percents"); } }

        /// <summary>
        /// quantity is a double, while ApproxQty is an int, so the two can hold different values
        /// for the same row.
        /// </summary>
        double g_quanity;
        public double quantity { get { return g_quanity; } set { g_quanity = value; NotifyPropertyChanged("quantity"); } }

        public string Weightage { get; set; }

        public string LTP { get; set; }

        public string Shares { get; set; }
    }
}
