/*
 * Holds two row types for a position grid: one row per scrip with totals for that scrip, and one
 * row per client within a scrip. Most setters store the value and then raise PropertyChanged, so a
 * bound grid redraws the cell. Each rate or BEP text property also parses its text into a decimal
 * sibling, which gives the grid a numeric key to sort on. In the per-client row, setting ClientID
 * also fills shortClientID from MasterSharedMemory.objClientMasterDict, but only for the Trader
 * and InstDealer roles held by SIngletonClass.GETInstance. The plain get/set properties near the
 * end of each class raise no notification.
 */
using System;
using System.Linq;
using System.ComponentModel;
using System.Collections.Generic;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.Model.Trade
{
    /// <summary>
    /// This is the model class of Position window bulk grid
    /// </summary>
    public class ScripWisePositionModel : INotifyPropertyChanged
    {
        #region Constructor
        #endregion

        #region Property
        /// <summary>
        /// scrip code
        /// </summary>
        private long _ScripCode;


        /// <summary>
        /// Each notifying setter in this class stores into the backing field before it raises
        /// PropertyChanged, so a handler that reads the property back sees the new value. No setter
        /// compares old and new values, so assigning the same value again still raises the event.
        /// </summary>
        public long ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
                OnPropertyChanged(LN.s("테캢"));
            }
        }

        /// <summary>
        /// scrip id
        /// </summary>
        private string _ScripID;


        /// <summary>
        /// Any string is accepted, including null or empty; no format is checked here.
        /// </summary>
        public string ScripID
        {
            get { return _ScripID; }
            set
            {
                _ScripID = value;
                OnPropertyChanged(LN.s("테캛"));
            }
        }

        /// <summary>
        /// buy quanity
        /// </summary>
        private int _BuyQty;


        /// <summary>
        /// There is no range check, so zero or negative quantities are stored as given.
        /// </summary>
        public int BuyQty
        {
            get { return _BuyQty; }
            set
            {
                _BuyQty = value;
                OnPropertyChanged(LN.s("테캟"));
            }
        }

        /// <summary>
        /// average buy rate
        /// </summary>
        private double _AvgBuyRate;


        /// <summary>
        /// This double is stored apart from AvgBuyRateString, and setting one never updates the
        /// other, so the caller must keep the two in step.
        /// </summary>
        public double AvgBuyRate
        {
            get { return _AvgBuyRate; }
            set
            {
                _AvgBuyRate = value;
                OnPropertyChanged(LN.s("테캠"));
            }
        }

        /// <summary>
        /// average buy rate string
        /// </summary>
        private string _AvgBuyRateString;


        /// <summary>
        /// Setting the text also fills the numeric sort key. For example, assigning "123.4500" sets
        /// AvgBuyRateSort to 123.4500m; that raises AvgBuyRateSort's notification first, and then
        /// this property's own notification follows.
        /// </summary>
        public string AvgBuyRateString
        {
            get { return _AvgBuyRateString; }
            set
            {
                _AvgBuyRateString = value;
                // A null value skips the parse, so AvgBuyRateSort keeps its previous value.
                // Convert.ToDecimal parses with the current culture and throws on empty or
                // non-numeric text, or on text beyond decimal's range; the text field is already
                // assigned when that happens, and the notification below is not raised.
                if (AvgBuyRateString != null)
                    AvgBuyRateSort = Convert.ToDecimal(AvgBuyRateString);
                // This runs after the nested AvgBuyRateSort setter, so listeners see the sort key
                // change before the text change.
                OnPropertyChanged(LN.s("테캡"));
            }
        }

        /// <summary>
        /// avg buy rate string sort
        /// </summary>
        private decimal _AvgBuyRateSort;


        /// <summary>
        /// This is a decimal, so sorting on it orders "9.50" below "10.00", which a text sort would
        /// not. Setting it directly leaves AvgBuyRateString unchanged, so the two can then
        /// disagree.
        /// </summary>
        public decimal AvgBuyRateSort
        {
            get { return _AvgBuyRateSort; }
            set
            {
                _AvgBuyRateSort = value;
                OnPropertyChanged(LN.s("테캣"));
            }
        }


        /// <summary>
        /// avg buy rate in four decimal plces
        /// </summary>
        private double _AvgBuyRateIn4Decimal;

        /// <summary>
        /// This setter raises no PropertyChanged, so a bound view is not told when the value
        /// changes.
        /// </summary>
        public double AvgBuyRateIn4Decimal
        {
            get { return _AvgBuyRateIn4Decimal; }
            set { _AvgBuyRateIn4Decimal = value; }
        }


        /// <summary>
        /// avg buy rate string
        /// </summary>
        private string _AvgBuyRateString4DecimalCheck;


        /// <summary>
        /// This follows the same parse-then-notify steps as AvgBuyRateString, but fills
        /// AvgBuyRate4DecimalCheckSort instead.
        /// </summary>
        public string AvgBuyRateString4DecimalCheck
        {
            get { return _AvgBuyRateString4DecimalCheck; }
            set
            {
                _AvgBuyRateString4DecimalCheck = value;
                // Null leaves the previous sort key in place, and text that cannot be parsed
                // throws before the notification is raised.
                if (AvgBuyRateString4DecimalCheck != null)
                    AvgBuyRate4DecimalCheckSort = Convert.ToDecimal(AvgBuyRateString4DecimalCheck);
                OnPropertyChanged(LN.s("테캤"));
            }
        }

        /// <summary>
        /// avg buy rate string
        /// </summary>
        private decimal _AvgBuyRate4DecimalCheckSort;


        /// <summary>
        /// This numeric sort key is filled from AvgBuyRateString4DecimalCheck and can also be set
        /// by itself.
        /// </summary>
        public decimal AvgBuyRate4DecimalCheckSort
        {
            get { return _AvgBuyRate4DecimalCheckSort; }
            set
            {
                _AvgBuyRate4DecimalCheckSort = value;
                OnPropertyChanged(LN.s("테캥"));
            }
        }

        /// <summary>
        /// sell qunatity
        /// </summary>
        private int _SellQty;


        /// <summary>
        /// As with BuyQty, the value is stored unchecked.
        /// </summary>
        public int SellQty
        {
            get { return _SellQty; }
            set
            {
                _SellQty = value;
                OnPropertyChanged(LN.s("테캦"));
            }
        }

        /// <summary>
        /// average sell rate without decimal
        /// </summary>
        private double _AvgSellRate;


        /// <summary>
        /// This is not derived from AvgSellRateString; each is assigned on its own.
        /// </summary>
        public double AvgSellRate
        {
            get { return _AvgSellRate; }
            set
            {
                _AvgSellRate = value;
                OnPropertyChanged(LN.s("테캧"));
            }
        }

        /// <summary>
        /// average sell rate string with decimal
        /// </summary>
        private string _AvgSellRateString;


        /// <summary>
        /// This parses into AvgSellRateSort the same way the buy side does. For example, "87.25"
        /// gives 87.25m, and the sort key's notification fires before this one.
        /// </summary>
        public string AvgSellRateString
        {
            get { return _AvgSellRateString; }
            set
            {
                _AvgSellRateString = value;
                // On null, AvgSellRateSort keeps its earlier value. On text that cannot be parsed,
                // the exception leaves the new text stored with no notification raised.
                if (AvgSellRateString != null)
                    AvgSellRateSort = Convert.ToDecimal(AvgSellRateString);
                OnPropertyChanged(LN.s("테캨"));
            }
        }

        /// <summary>
        /// average sell rate string with decimal
        /// </summary>
        private decimal _AvgSellRateSort;


        /// <summary>
        /// This sort key is changed by AvgSellRateString and can also be assigned directly.
        /// </summary>
        public decimal AvgSellRateSort
        {
            get { return _AvgSellRateSort; }
            set
            {
                _AvgSellRateSort = value;
                OnPropertyChanged(LN.s("테캩"));
            }
        }

        /// <summary>
        /// avg sell rate string
        /// </summary>
        private string _AvgSellRateString4DecimalCheck;


        /// <summary>
        /// This mirrors AvgBuyRateString4DecimalCheck for the sell side and feeds
        /// AvgSellRate4DecimalCheckSort.
        /// </summary>
        public string AvgSellRateString4DecimalCheck
        {
            get { return _AvgSellRateString4DecimalCheck; }
            set
            {
                _AvgSellRateString4DecimalCheck = value;
                // The same null guard and the same failure path on text that cannot be parsed
                // apply here.
                if (AvgSellRateString4DecimalCheck != null)
                    AvgSellRate4DecimalCheckSort = Convert.ToDecimal(AvgSellRateString4DecimalCheck);
                OnPropertyChanged(LN.s("테캪"));
            }
        }

        /// <summary>
        /// avg sell rate string
        /// </summary>
        private decimal _AvgSellRate4DecimalCheckSort;


        /// <summary>
        /// This holds the decimal parsed from AvgSellRateString4DecimalCheck.
        /// </summary>
        public decimal AvgSellRate4DecimalCheckSort
        {
            get { return _AvgSellRate4DecimalCheckSort; }
            set
            {
                _AvgSellRate4DecimalCheckSort = value;
                OnPropertyChanged(LN.s("테캫"));
            }
        }

        /// <summary>
        /// net quanity
        /// </summary>
        private int _NetQty;


        /// <summary>
        /// NetQty is stored as given; this class does not compute it from BuyQty and SellQty.
        /// </summary>
        public int NetQty
        {
            get { return _NetQty; }
            set
            {
                _NetQty = value;
                OnPropertyChanged(LN.s("테캬"));
            }
        }

        /// <summary>
        /// net value
        /// </summary>
        private long _NetValue;


        /// <summary>
        /// Net value
        /// </summary>
        public long NetValue
        {
            // This long and NetValueD below are separate fields with no conversion between them,
            // so the caller decides which one to fill.
            get { return _NetValue; }
            set
            {
                _NetValue = value;
                OnPropertyChanged(LN.s("실쌘"));
            }
        }

        /// <summary>
        /// net value
        /// </summary>
        private double _NetValueD;


        /// <summary>
        /// NetValueD
        /// </summary>
        public double NetValueD
        {
            // This double copy of the net value notifies on its own, apart from NetValue.
            get { return _NetValueD; }
            set
            {
                _NetValueD = value;
                OnPropertyChanged(LN.s("실슩"));
            }
        }

        /// <summary>
        /// isin num
        /// </summary>
        private string _ISINNum;


        /// <summary>
        /// isin num
        /// </summary>
        public string ISINNum
        {
            // This is stored and notified with no format check.
            get { return _ISINNum; }
            set
            {
                _ISINNum = value;
                OnPropertyChanged(LN.s("싩슶"));
            }
        }

        /// <summary>
        /// BEP
        /// </summary>
        private long _BEP;


        /// <summary>
        /// BEP
        /// </summary>
        public long BEP
        {
            // The long BEP value has no link to BEPString or BEPSort; only BEPString drives
            // BEPSort.
            get { return _BEP; }
            set
            {
                _BEP = value;
                OnPropertyChanged(LN.s("싩슴"));
            }
        }
        /// <summary>
        /// Segment
        /// </summary>
        private string _Segment;

        /// <summary>
        /// Segment
        /// </summary>
        public string Segment
        {
            // This plain text value carries no validation.
            get { return _Segment; }
            set
            {
                _Segment = value;
                OnPropertyChanged(LN.s("싟싗"));
            }
        }
        /// <summary>
        /// SettlementNo
        /// </summary>
        private string _SettlementNo;

        /// <summary>
        /// SettlementNo
        /// </summary>
        public string SettlementNo
        {
            // This is kept as text, so any leading zeros are preserved.
            get { return _SettlementNo; }
            set
            {
                _SettlementNo = value;
                OnPropertyChanged(LN.s("싩쌜"));
            }
        }

        /// <summary>
        /// SettlementType
        /// </summary>
        private string _SettlementType;

        /// <summary>
        /// SettlementType
        /// </summary>
        public string SettlementType
        {
            // This plain text value is stored and notified unchanged.
            get { return _SettlementType; }
            set
            {
                _SettlementType = value;
                OnPropertyChanged(LN.s("싟쌛"));
            }
        }


        /// <summary>
        /// BEP but output as a string
        /// </summary>
        private string _BEPString;


        /// <summary>
        /// BEPString
        /// </summary>
        public string BEPString
        {
            // Setting the text parses it into BEPSort. For example, "1502.75" gives BEPSort
            // 1502.75m before this property's own notification is raised.
            get { return _BEPString; }
            set
            {
                _BEPString = value;
                // Null skips the parse and keeps the old BEPSort. Empty or non-numeric text throws
                // from Convert.ToDecimal with the text already stored.
                if (BEPString != null)
                    BEPSort = Convert.ToDecimal(BEPString);
                OnPropertyChanged(LN.s("싩싿"));
            }
        }

        /// <summary>
        /// BEPSort
        /// </summary>
        private decimal _BEPSort;


        /// <summary>
        /// BEPSort
        /// </summary>
        public decimal BEPSort
        {
            // This is the numeric sort key behind BEPString.
            get { return _BEPSort; }
            set
            {
                _BEPSort = value;
                OnPropertyChanged(LN.s("싩쌚"));
            }
        }

        /// <summary>
        /// From here to the end of the property region, setters only store the value and raise no
        /// PropertyChanged, so bound cells do not refresh when these values change.
        /// </summary>
        private double _buyValue;
        public double BuyValue { get => _buyValue; set => _buyValue = value; }

        private double _sellValue;
        public double SellValue { get => _sellValue; set => _sellValue = value; }

        /// <summary>
        /// The explicit 0 matches the default for double, so a new row starts at zero either way.
        /// </summary>
        private double _NetValue_d = 0;
        public double NetValue_d { get => _NetValue_d; set => _NetValue_d = value; }

        private string _TraderId;
        public string TraderId { get => _TraderId; set => _TraderId = value; }

        private string _ClientId;
        public string ClientId { get => _ClientId; set => _ClientId = value; }

        private string _ScripName;
        public string ScripName { get => _ScripName; set => _ScripName = value; }

        private double _AvgBuyRateIn2Decimal;
        public double AvgBuyRateIn2Decimal { get => _AvgBuyRateIn2Decimal; set => _AvgBuyRateIn2Decimal = value; }

        private double _AvgSellRateIn2Decimal;
        public double AvgSellRateIn2Decimal { get => _AvgSellRateIn2Decimal; set => _AvgSellRateIn2Decimal = value; }

        private double _AvgSellRateIn4Decimal;
        public double AvgSellRateIn4Decimal { get => _AvgSellRateIn4Decimal; set => _AvgSellRateIn4Decimal = value; }

        /// <summary>
        /// This is a plain long with no notification and no link to NetValue or NetValueD.
        /// </summary>
        private long _NetValueIn2Long;
        public long NetValueIn2Long { get => _NetValueIn2Long; set => _NetValueIn2Long = value; }
        #endregion

        #region PropertyChanged That Notifies Control On Updation
        /// <summary>
        /// property changed event handler
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;


        /// <summary>
        /// helper method to raise the PropertyChanged event
        /// </summary>
        /// <param name="propertyname">property name</param>
        protected void OnPropertyChanged(string propertyname = "")
        {
            // The event is raised only when at least one handler is attached; with none, the call
            // does nothing. Calling it with no argument passes an empty name, which WPF binding
            // treats as meaning that every property changed.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs propertyChangedEventArgs = new PropertyChangedEventArgs(propertyname);
                // Handlers run synchronously on the calling thread before the setter returns.
                PropertyChanged(this, propertyChangedEventArgs);
            }
        }
        #endregion
    }

    /// <summary>
    /// Model class for client wise position details of a scrip
    /// </summary>
    public class ScripWiseDetailPositionModel : INotifyPropertyChanged
    {
        #region Property
        /// <summary>
        /// This is set by the ClientID setter, which overwrites any value assigned directly
        /// whenever ClientID changes.
        /// </summary>
        private string _shortClientId;
        /// <summary>
        /// short client ID
        /// </summary>
        public string shortClientID
        {
            // The getter returns whatever was last stored, which may be empty if no master entry
            // matched.
            get { return _shortClientId; }
            set
            {
                _shortClientId = value;
                OnPropertyChanged(LN.s("실싖"));
            }
        }

        /// <summary>
        /// The numeric scrip code is stored and notified without a check.
        /// </summary>
        private long _scripCode;
        /// <summary>
        /// scrip code
        /// </summary>
        public long ScripCode
        {
            get { return _scripCode; }
            set
            {
                _scripCode = value;
                OnPropertyChanged(LN.s("테캢"));
            }
        }

        /// <summary>
        /// Assigning this property also recomputes shortClientID, so set ClientID after the client
        /// master is loaded and the role is known, or the short ID will be empty.
        /// </summary>
        private string _clientID;
        /// <summary>
        /// client ID
        /// </summary>
        public string ClientID
        {
            get { return _clientID; }
            set
            {
                _clientID = value;
                // The lookup runs only when the client master dictionary exists and is non-empty,
                // and the role text equals Role.Trader or Role.InstDealer as a string. Every other
                // role, or an empty master, gets an empty short ID.
                if (MasterSharedMemory.objClientMasterDict != null && MasterSharedMemory.objClientMasterDict.Count > 0 && (SIngletonClass.GETInstance.Role == Role.Trader.ToString() || SIngletonClass.GETInstance.Role == Role.InstDealer.ToString()))
                {
                    // This is a linear scan over the whole dictionary on each assignment, matching
                    // on CompleteClientId. When nothing matches, FirstOrDefault returns a default
                    // pair whose Value is null.
                    KeyValuePair<string, MasterSharedMemory.ClientMaster> data = MasterSharedMemory.objClientMasterDict.Where(m => m.Value.CompleteClientId == _clientID).FirstOrDefault();
                    // The null check handles the no-match case. For example, if an entry has
                    // CompleteClientId "C100" and ShortClientId "S1", setting ClientID to "C100"
                    // as a Trader gives "S1", while "C999" gives an empty string.
                    if (data.Value != null && data.Value.CompleteClientId == _clientID)
                    {
                        // This goes through the public setter, so shortClientID raises its own
                        // notification before ClientID's does.
                        shortClientID = data.Value.ShortClientId;
                    }
                    else
                        shortClientID = string.Empty;
                }
                else
                    shortClientID = string.Empty;
                // The ClientID notification comes last, after shortClientID has been updated.
                OnPropertyChanged(LN.s("쌝슻"));
            }
        }

        /// <summary>
        /// This is stored as free text with no check against known types.
        /// </summary>
        private string _clientType;
        /// <summary>
        /// Client Type
        /// </summary>
        public string ClientType
        {
            get { return _clientType; }
            set
            {
                _clientType = value;
                OnPropertyChanged(LN.s("쌢싶"));
            }
        }

        /// <summary>
        /// The quantity is stored unchecked, as in the per-scrip row.
        /// </summary>
        private int _buyQty;
        /// <summary>
        /// buy quanity
        /// </summary>
        public int BuyQty
        {
            get { return _buyQty; }
            set
            {
                _buyQty = value;
                OnPropertyChanged(LN.s("테캟"));
            }
        }

        /// <summary>
        /// This is independent of AvgBuyRateString; setting one leaves the other unchanged.
        /// </summary>
        private double _avgBuyRate;
        /// <summary>
        /// average buy rate
        /// </summary>
        public double AvgBuyRate
        {
            get { return _avgBuyRate; }
            set
            {
                _avgBuyRate = value;
                OnPropertyChanged(LN.s("테캠"));
            }
        }

        /// <summary>
        /// This parses into AvgBuyRateSort. For example, "45.10" gives 45.10m, and the sort
        /// notification fires first.
        /// </summary>
        private string _avgBuyRateString;
        /// <summary>
        /// average buy rate string
        /// </summary>
        public string AvgBuyRateString
        {
            get { return _avgBuyRateString; }
            set
            {
                _avgBuyRateString = value;
                // Null keeps the old sort key. Text that cannot be parsed throws, leaving the
                // string stored with no notification raised.
                if (AvgBuyRateString != null)
                    AvgBuyRateSort = Convert.ToDecimal(AvgBuyRateString);
                OnPropertyChanged(LN.s("테캡"));
            }
        }

        /// <summary>
        /// This is the decimal sort key behind AvgBuyRateString; it can also be set directly.
        /// </summary>
        private decimal _avgBuyRateSort;
        /// <summary>
        /// avg buy rate string sort
        /// </summary>
        public decimal AvgBuyRateSort
        {
            get { return _avgBuyRateSort; }
            set
            {
                _avgBuyRateSort = value;
                OnPropertyChanged(LN.s("테캣"));
            }
        }

        /// <summary>
        /// Setting this fills AvgBuyRateString4DecimalChecksort using the same parse and the same
        /// failure behaviour.
        /// </summary>
        private string _avgBuyRateString4DecimalCheck;
        /// <summary>
        /// avg buy rate sting 4 decimal
        /// </summary>
        public string AvgBuyRateString4DecimalCheck
        {
            get { return _avgBuyRateString4DecimalCheck; }
            set
            {
                _avgBuyRateString4DecimalCheck = value;
                // On null the parse is skipped and the previous sort value remains.
                if (AvgBuyRateString4DecimalCheck != null)
                    AvgBuyRateString4DecimalChecksort = Convert.ToDecimal(AvgBuyRateString4DecimalCheck);
                OnPropertyChanged(LN.s("테캤"));
            }
        }

        /// <summary>
        /// This holds the parsed decimal and notifies separately.
        /// </summary>
        private decimal _avgBuyRateString4DecimalChecksort;
        /// <summary>
        /// avg buy rate string 4 decimal sort
        /// </summary>
        public decimal AvgBuyRateString4DecimalChecksort
        {
            get { return _avgBuyRateString4DecimalChecksort; }
            set
            {
                _avgBuyRateString4DecimalChecksort = value;
                OnPropertyChanged(LN.s("테캭"));
            }
        }

        /// <summary>
        /// The sell quantity is stored unchecked.
        /// </summary>
        private int _sellQty;
        /// <summary>
        /// sell qunatity
        /// </summary>
        public int SellQty
        {
            get { return _sellQty; }
            set
            {
                _sellQty = value;
                OnPropertyChanged(LN.s("테캦"));
            }
        }

        /// <summary>
        /// This is not derived from AvgSellRateString.
        /// </summary>
        private double _avgSellRate;
        /// <summary>
        /// average sell rate without decimal
        /// </summary>
        public double AvgSellRate
        {
            get { return _avgSellRate; }
            set
            {
                _avgSellRate = value;
                OnPropertyChanged(LN.s("테캧"));
            }
        }

        /// <summary>
        /// This parses into AvgSellRateSort with the current culture before its own notification.
        /// </summary>
        private string _avgSellRateString;
        /// <summary>
        /// average sell rate string with decimal
        /// </summary>
        public string AvgSellRateString
        {
            get { return _avgSellRateString; }
            set
            {
                _avgSellRateString = value;
                // Null leaves the sort key untouched. Text that cannot be parsed throws after the
                // field is assigned.
                if (AvgSellRateString != null)
                    AvgSellRateSort = Convert.ToDecimal(AvgSellRateString);
                OnPropertyChanged(LN.s("테캨"));
            }
        }

        /// <summary>
        /// This is the sort key for AvgSellRateString.
        /// </summary>
        private decimal _avgSellRateSort;
        /// <summary>
        /// average sell rate string with decimal
        /// </summary>
        public decimal AvgSellRateSort
        {
            get { return _avgSellRateSort; }
            set
            {
                _avgSellRateSort = value;
                OnPropertyChanged(LN.s("테캩"));
            }
        }

        /// <summary>
        /// Like the buy-side pair, this feeds AvgSellRateString4DecimalChecksort.
        /// </summary>
        private string _avgSellRateString4DecimalCheck;
        /// <summary>
        /// avgSellRateString4DecimalCheck
        /// </summary>
        public string AvgSellRateString4DecimalCheck
        {
            get { return _avgSellRateString4DecimalCheck; }
            set
            {
                _avgSellRateString4DecimalCheck = value;
                // The same null guard and the same exception path apply here.
                if (AvgSellRateString4DecimalCheck != null)
                    AvgSellRateString4DecimalChecksort = Convert.ToDecimal(AvgSellRateString4DecimalCheck);
                OnPropertyChanged(LN.s("테캪"));
            }
        }

        /// <summary>
        /// This holds the parsed decimal for the sell four-decimal text.
        /// </summary>
        private decimal _avgSellRateString4DecimalChecksort;
        /// <summary>
        /// avgSellRateString4DecimalChecksort
        /// </summary>
        public decimal AvgSellRateString4DecimalChecksort
        {
            get { return _avgSellRateString4DecimalChecksort; }
            set
            {
                _avgSellRateString4DecimalChecksort = value;
                OnPropertyChanged(LN.s("싩슱"));
            }
        }

        /// <summary>
        /// This is not computed from BuyQty and SellQty here.
        /// </summary>
        private int _netQty;
        /// <summary>
        /// net quanity
        /// </summary>
        public int NetQty
        {
            get { return _netQty; }
            set
            {
                _netQty = value;
                OnPropertyChanged(LN.s("테캬"));
            }
        }

        /// <summary>
        /// This long is kept apart from NetValueD; neither setter updates the other.
        /// </summary>
        private long _netValue;
        /// <summary>
        /// net value
        /// </summary>
        public long NetValue
        {
            get { return _netValue; }
            set
            {
                _netValue = value;
                OnPropertyChanged(LN.s("실쌘"));
            }
        }

        /// <summary>
        /// This double net value notifies on its own.
        /// </summary>
        private double _netValueD;
        /// <summary>
        /// NetValueD
        /// </summary>
        public double NetValueD
        {
            get { return _netValueD; }
            set
            {
                _netValueD = value;
                OnPropertyChanged(LN.s("실슩"));
            }
        }

        /// <summary>
        /// This is unrelated to BEPString; only BEPString updates BEPSort.
        /// </summary>
        private long _bep;
        /// <summary>
        /// BEP
        /// </summary>
        public long BEP
        {
            get { return _bep; }
            set
            {
                _bep = value;
                OnPropertyChanged(LN.s("싩슴"));
            }
        }

        /// <summary>
        /// This parses into BEPSort. For example, "310.05" gives 310.05m, and the BEPSort
        /// notification fires before this one.
        /// </summary>
        private string _bepString;
        /// <summary>
        /// BEP but output as a string
        /// </summary>
        public string BEPString
        {
            get { return _bepString; }
            set
            {
                _bepString = value;
                // Null keeps the earlier BEPSort. Text that cannot be parsed throws from
                // Convert.ToDecimal after the text is stored.
                if (BEPString != null)
                    BEPSort = Convert.ToDecimal(BEPString);
                OnPropertyChanged(LN.s("싩싿"));
            }
        }

        /// <summary>
        /// This is the numeric sort key for BEPString.
        /// </summary>
        private decimal _bepSort;
        /// <summary>
        /// BEPSort
        /// </summary>
        public decimal BEPSort
        {
            get { return _bepSort; }
            set
            {
                _bepSort = value;
                OnPropertyChanged(LN.s("싩쌚"));
            }
        }
        /// <summary>
        /// This is kept as text and stored unchanged.
        /// </summary>
        private string _settlementNo;
        /// <summary>
        /// SettlementNo
        /// </summary>
        public string SettlementNo
        {
            get { return _settlementNo; }
            set
            {
                _settlementNo = value;
                OnPropertyChanged(LN.s("싩쌜"));
            }
        }

        /// <summary>
        /// This plain text value is stored and notified.
        /// </summary>
        private string _settlementType;
        /// <summary>
        /// SettlementType
        /// </summary>
        public string SettlementType
        {
            get { return _settlementType; }
            set
            {
                _settlementType = value;
                OnPropertyChanged(LN.s("싟쌛"));
            }
        }
        /// <summary>
        /// NetPL, RealPL and UnRealPL are each assigned on their own; this class does not add or
        /// check them against each other.
        /// </summary>
        private long _netPL;
        /// <summary>
        /// NetPL
        /// </summary>
        public long NetPL
        {
            get { return _netPL; }
            set
            {
                _netPL = value;
                OnPropertyChanged(LN.s("실쌔"));
            }
        }

        /// <summary>
        /// This is stored as given, with no link to NetPL.
        /// </summary>
        private long _realPL;
        /// <summary>
        /// RealPL
        /// </summary>
        public long RealPL
        {
            get { return _realPL; }
            set
            {
                _realPL = value;
                OnPropertyChanged(LN.s("실슧"));
            }
        }

        /// <summary>
        /// This is stored as given, with no link to NetPL or RealPL.
        /// </summary>
        private long _unRealPL;
        /// <summary>
        /// UnRealisedPL
        /// </summary>
        public long UnRealPL
        {
            get { return _unRealPL; }
            set
            {
                _unRealPL = value;
                OnPropertyChanged(LN.s("실싐"));
            }
        }

        /// <summary>
        /// This notifying text value is separate from the non-notifying TraderId further down;
        /// setting one does not change the other.
        /// </summary>
        private string _traderIdString;
        /// <summary>
        /// TraderId
        /// </summary>
        public string TraderIdString
        {
            get { return _traderIdString; }
            set
            {
                _traderIdString = value;
                OnPropertyChanged(LN.s("실쌅"));
            }
        }

        /// <summary>
        /// From here on, properties only store values and raise no PropertyChanged, so bound cells
        /// are not refreshed by these setters.
        /// </summary>
        private double _buyValue;
        public double BuyValue { get => _buyValue; set => _buyValue = value; }

        private double _sellValue;
        public double SellValue { get => _sellValue; set => _sellValue = value; }

        /// <summary>
        /// This has no link to TraderIdString.
        /// </summary>
        private string _TraderId;
        public string TraderId { get => _TraderId; set => _TraderId = value; }

        private double _AvgBuyRateIn2Decimal;
        public double AvgBuyRateIn2Decimal { get => _AvgBuyRateIn2Decimal; set => _AvgBuyRateIn2Decimal = value; }

        private double _AvgBuyRateIn4Decimal;
        public double AvgBuyRateIn4Decimal { get => _AvgBuyRateIn4Decimal; set => _AvgBuyRateIn4Decimal = value; }

        private double _AvgSellRateIn2Decimal;
        public double AvgSellRateIn2Decimal { get => _AvgSellRateIn2Decimal; set => _AvgSellRateIn2Decimal = value; }

        private double _AvgSellRateIn4Decimal;
        public double AvgSellRateIn4Decimal { get => _AvgSellRateIn4Decimal; set => _AvgSellRateIn4Decimal = value; }

        private long _NetValueIn2Long;
        public long NetValueIn2Long { get => _NetValueIn2Long; set => _NetValueIn2Long = value; }

        /// <summary>
        /// Like its neighbours, this is a plain stored value with no notification.
        /// </summary>
        private int _BEPIn2Long;
        public int BEPIn2Long { get => _BEPIn2Long; set => _BEPIn2Long = value; }
        private long _NetPLIn2Long;
        public long NetPLIn2Long { get => _NetPLIn2Long; set => _NetPLIn2Long = value; }

        private long _RealPLIn2Long;
        public long RealPLIn2Long { get => _RealPLIn2Long; set => _RealPLIn2Long = value; }

        private long _UnRealPLIn2Long;
        public long UnRealPLIn2Long { get => _UnRealPLIn2Long; set => _UnRealPLIn2Long = value; }

        #endregion

        /// <summary>
        /// property changed event handler
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// helper method to raise the PropertyChanged event
        /// </summary>
        /// <param name="propertyname">property name</param>
        protected void OnPropertyChanged(string propertyname = "")
        {
            // With no handler attached nothing happens. The default empty name tells WPF listeners
            // that every property changed.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs propertyChangedEventArgs = new PropertyChangedEventArgs(propertyname);
                // Handlers run synchronously, so a setter does not return until every listener has
                // finished.
                PropertyChanged(this, propertyChangedEventArgs);
            }
        }
    }
}
