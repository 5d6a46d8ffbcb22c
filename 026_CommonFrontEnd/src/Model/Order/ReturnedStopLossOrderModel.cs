/*
 * Holds one stop-loss order row as bindable properties, each setter storing its value in a backing
 * field. Except for OrderKey and SegmentId, each setter then calls the inherited
 * NotifyPropertyChanged with a name from Constants.ConstantString. Rates are kept in three forms:
 * a rate string, a separate display string and a decimal _Sort value. No setter derives one form
 * from another, so they stay in step only if the caller sets each. No member validates or converts
 * input, so nulls and any integer are stored as given.
 */
using System;

namespace CommonFrontEnd.Model.Order
{
    public class ReturnedStopLossOrderModel : ViewModel.BaseViewModel
    {
        private string buySell;
        public string BuySell
        {
            get { return buySell; }
            // The field is written before NotifyPropertyChanged, so a listener that reads BuySell
            // while handling the notification already sees the new value; every notifying setter
            // keeps this order.
            set { buySell = value; NotifyPropertyChanged(Constants.ConstantString.str_BuySell); }
        }

        private string segment;
        public string Segment
        {
            get { return segment; }
            set { segment = value; NotifyPropertyChanged(Constants.ConstantString.str_Segment); }
        }

        private long sCode;
        public long SCode
        {
            get { return sCode; }
            set { sCode = value; NotifyPropertyChanged(Constants.ConstantString.str_SCode); }
        }

        private string scripID;
        public string ScripID
        {
            get { return scripID; }
            set { scripID = value; NotifyPropertyChanged(Constants.ConstantString.str_ScripID); }
        }

        private int totalQty;
        public int TotalQty
        {
            get { return totalQty; }
            set { totalQty = value; NotifyPropertyChanged(Constants.ConstantString.str_TotalQty); }
        }

        private int revQty;
        public int RevQty
        {
            get { return revQty; }
            // Any int is stored, including zero or negative, and nothing compares it with
            // TotalQty.
            set { revQty = value; NotifyPropertyChanged(Constants.ConstantString.str_RevQty); }
        }

        private string limitRate;
        public string LimitRate
        {
            get { return limitRate; }
            set { limitRate = value; NotifyPropertyChanged(Constants.ConstantString.str_LimitRate); }
        }

        /// <summary>
        /// Independent of LimitRate; setting one leaves the other unchanged, so both must be
        /// assigned for a view to show matching text.
        /// </summary>
        private string limitRateString;
        public string LimitRateString
        {
            get { return limitRateString; }
            set { limitRateString = value; NotifyPropertyChanged(Constants.ConstantString.str_LimitRateString); }
        }

        private decimal limitRateSort;
        /// <summary>
        /// Numeric counterpart of the limit rate strings; setting LimitRate to "10.5" leaves this
        /// at 0 until it is assigned 10.5m directly.
        /// </summary>
        public decimal LimitRate_Sort
        {
            get { return limitRateSort; }
            set { limitRateSort = value; NotifyPropertyChanged(Constants.ConstantString.str_LimitRateSort); }

        }

        private string triggertRate;
        public string TriggertRate
        {
            get { return triggertRate; }
            set { triggertRate = value; NotifyPropertyChanged(Constants.ConstantString.str_TriggertRate); }
        }

        private decimal triggerRateSort;
        /// <summary>
        /// Same pattern for the trigger rate: TriggertRate and TriggertRateString do not feed this
        /// decimal.
        /// </summary>
        public decimal TriggerRate_Sort
        {
            get { return triggerRateSort; }
            set { triggerRateSort = value; NotifyPropertyChanged(Constants.ConstantString.str_TriggerRateSort); }

        }

        private string triggertRateString;
        public string TriggertRateString
        {
            get { return triggertRateString; }
            set { triggertRateString = value; NotifyPropertyChanged(Constants.ConstantString.str_TriggertRateString); }
        }

        private string clientID;
        public string ClientID
        {
            get { return clientID; }
            set { clientID = value; NotifyPropertyChanged(Constants.ConstantString.str_ClientID); }
        }

        private string cPCode;
        public string CPCode
        {
            get { return cPCode; }
            set { cPCode = value; NotifyPropertyChanged(Constants.ConstantString.str_CPCode); }
        }

        private string actionBy;
        public string ActionBy
        {
            get { return actionBy; }
            set { actionBy = value; NotifyPropertyChanged(Constants.ConstantString.str_ActionBy); }
        }

        private DateTime time;
        public DateTime Time
        {
            get { return time; }
            set { time = value; NotifyPropertyChanged(Constants.ConstantString.str_Time); }
        }

        private string timeonly;
        /// <summary>
        /// Not computed from Time; a caller that sets only Time leaves Timeonly null.
        /// </summary>
        public string Timeonly
        {
            get { return timeonly; }
            set { timeonly = value; NotifyPropertyChanged(Constants.ConstantString.str_Timeonly); }
        }

        private string ordID;
        public string OrdID
        {
            get { return ordID; }
            set { ordID = value; NotifyPropertyChanged(Constants.ConstantString.str_OrdID); }
        }

        private string clientType;
        public string ClientType
        {
            get { return clientType; }
            set { clientType = value; NotifyPropertyChanged(Constants.ConstantString.str_ClientType); }
        }

        private string orderKey;
        public string OrderKey
        {
            get { return orderKey; }
            // Unlike the other setters, this one raises no change notification, so a bound view is
            // not told when the key changes.
            set { orderKey = value; }
        }

        private int segmentId;
        public int SegmentId
        {
            get => segmentId;
            // Only code in the same assembly can assign this, it raises no notification, and
            // nothing ties it to the string Segment.
            internal set => segmentId = value;
        }
    }
}
