/*
 * Holds a stop-loss order's fields as bindable properties, each setter storing its value in a
 * backing field. Most setters then call NotifyPropertyChanged with a name from
 * Constants.ConstantString, while OrderKey, OnlyOrdID and SegmentID only store the value. Rates
 * are kept as display strings plus numeric sort values: LimitRateSort is a double and
 * TriggertRateSort a decimal. No setter derives one value from another. Compared with
 * ReturnedStopLossOrderModel it adds OnlyOrdID, CurrentTime, RetationTillStatus, OrderType and
 * MarketProtection, drops the rate display strings, and spells LimitRateSort and SegmentID
 * differently, so code copying between the two must map each name.
 */
using System;

namespace CommonFrontEnd.Model.Order
{
    public class StopLossModel : ViewModel.BaseViewModel
    {
        private string orderKey;
        public string OrderKey
        {
            get { return orderKey; }
            // Raises no change notification, so a bound view does not refresh when the key is
            // replaced.
            set { orderKey = value; }
        } 
        private string buySell;
        public string BuySell
        {
            get { return buySell; }
            // The field is assigned before notifying, so handlers reading BuySell during
            // NotifyPropertyChanged see the new value.
            set { buySell = value; NotifyPropertyChanged(Constants.ConstantString.str_BuySell); }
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
            // Stored as given, with no check that it is non-negative or at most TotalQty.
            set { revQty = value; NotifyPropertyChanged(Constants.ConstantString.str_RevQty); }
        }
        private double limitRateSort;
        /// <summary>
        /// A double here, while TriggertRateSort and ReturnedStopLossOrderModel.LimitRate_Sort are
        /// decimal; C# needs an explicit cast to move a value between double and decimal.
        /// </summary>
        public double LimitRateSort
        {
            get { return limitRateSort; }
            set { limitRateSort = value; NotifyPropertyChanged(Constants.ConstantString.str_LimitRateSort); }
        }

        private decimal triggertRateSort;
        public decimal TriggertRateSort
        {
            get { return triggertRateSort; }
            // Not driven by TriggertRate; assigning TriggertRate "99" leaves this at 0 until it is
            // set to 99m.
            set { triggertRateSort = value; NotifyPropertyChanged(Constants.ConstantString.str_TriggerRateSort); }
        }


        private string limitRate;
        public string LimitRate
        {
            get { return limitRate; }
            set { limitRate = value; NotifyPropertyChanged(Constants.ConstantString.str_LimitRate); }
        }

        private string triggertRate;
        public string TriggertRate
        {
            get { return triggertRate; }
            set { triggertRate = value; NotifyPropertyChanged(Constants.ConstantString.str_TriggertRate); }
        }
        private string clientID;
        public string ClientID
        {
            get { return clientID; }
            set { clientID = value; NotifyPropertyChanged(Constants.ConstantString.str_ClientID); }
        }
        private DateTime time;
        public DateTime Time
        {
            get { return time; }
            // Stores the DateTime as given; nothing here reads the clock or copies it into
            // Timeonly.
            set { time = value; NotifyPropertyChanged(Constants.ConstantString.str_Time); }
        }

        private string timeonly;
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

        private string onlyOrdID;
        public string OnlyOrdID
        {
            get { return onlyOrdID; }
            // Separate from OrdID and set without notification; neither property is derived from
            // the other.
            set { onlyOrdID = value; }
        }

        private string clientType;
        public string ClientType
        {
            get { return clientType; }
            set { clientType = value; NotifyPropertyChanged(Constants.ConstantString.str_ClientType); }
        }

        private string cPCode;
        public string CPCode
        {
            get { return cPCode; }
            set { cPCode = value; NotifyPropertyChanged(Constants.ConstantString.str_CPCode); }
        }

        private DateTime currentTime;
        public DateTime CurrentTime
        {
            get { return currentTime; }
            // Distinct from Time; each must be assigned by the caller, and neither setter changes
            // the other.
            set { currentTime = value; NotifyPropertyChanged(Constants.ConstantString.str_CurrentTime); }
        }

        private string retationTillStatus;
        public string RetationTillStatus
        {
            get { return retationTillStatus; }
            set { retationTillStatus = value; NotifyPropertyChanged(Constants.ConstantString.str_RetationType); }
        }

        private string orderType;
        public string OrderType
        {
            get { return orderType; }
            set { orderType = value; NotifyPropertyChanged(Constants.ConstantString.str_OrderType); }
        }

        private string marketProtection;
        public string MarketProtection
        {
            get { return marketProtection; }
            // Kept as a string with no parsing, so any text or null is stored unchanged.
            set { marketProtection = value; NotifyPropertyChanged(Constants.ConstantString.str_MarketProtection); }
        }
        private string segment;
        public string Segment
        {
            get { return segment; }
            set { segment = value; NotifyPropertyChanged(Constants.ConstantString.str_Segment); }
        }

        private string actionBy;
        public string ActionBy
        {
            get { return actionBy; }
            set { actionBy = value; NotifyPropertyChanged(Constants.ConstantString.str_ActionBy); }
        }

        private int segmentID;
        public int SegmentID
        {
            get => segmentID;
            // Settable only from within the same assembly and raises no notification; the string
            // Segment is not updated with it.
            internal set => segmentID = value;
        }
    }
}
