/*
 * Holds trade position data for display. NetPosition is a plain record of per-scrip and per-client
 * figures: buy and sell quantities and values, averages, profit and loss, settlement details, and
 * a set of SW-suffixed totals. It has no logic. ClientWisePositionModel is a bindable row whose
 * notifying setters store the value and raise PropertyChanged so a bound view refreshes. Setting
 * ClientId also resolves a short client id from the shared client master dictionary, and setting
 * the gross purchase and sell strings also parses each into a decimal companion property.
 */
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Model.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    /// <summary>
    /// No field is derived from another inside this class, so NetQty, the averages and the P&amp;L
    /// fields hold only what the filling code assigns.
    /// </summary>
    public class NetPosition
    {
        public string ClientId { get; set; }
        public string ClientType { get; set; }
        public string TraderId { get; set; }
        public double BuyValue { get; set; }
        public int BuyQty { get; set; }
        public double SellValue { get; set; }
        public int SellQty { get; set; }
        public double GrossPurchase { get; set; }
        public double GrossSell { get; set; }
        /// <summary>
        /// NetValue, NetPL, RealPL, UnRealPL and BEP are long while the buy and sell values are
        /// double, so code filling them from doubles must convert explicitly and any fraction is
        /// dropped.
        /// </summary>
        public long NetValue { get; set; }
        public long NetPL { get; set; }
        public long RealPL { get; set; }
        public long UnRealPL { get; set; }
        public string ScripName { get; set; }
        public string ScripId { get; set; }
        public long ScripCode { get; set; }
        public double AvgBuyRate { get; set; }
        public double AvgSellRate { get; set; }
        public int NetQty { get; set; }
        public long BEP { get; set; }
        public string ISINNum { get; set; }
        public string SettlementNo { get; set; }
        public string SettlementType { get; set; }
        public string Segment { get; set; }

        /// <summary>
        /// The SW totals are a separate set from the per-row fields above; note TotalBEPSW is int
        /// while BEP is long.
        /// </summary>
        public int TotalBuyQtySW { get; set; }
        public int TotalSellQtySW { get; set; }
        public double TotalBuyValSW { get; set; }
        public double TotalSellValSW { get; set; }
        public double TotalAvgBuyRateSW { get; set; }
        public double TotalAvgSellRateSW { get; set; }
        public int TotalNetQtySW { get; set; }
        public long TotalNetValueSW { get; set; }
        public int TotalBEPSW { get; set; }
        public long TotalNetPLSW { get; set; }
        public long TotalRealPLSW { get; set; }
        public long TotalUnRealPLSW { get; set; }

        public double TotalGrossPurchase { get; set; }
        public double TotalGrossSell { get; set; }
    }

    public class ClientWisePositionModel : System.ComponentModel.INotifyPropertyChanged
    {
        private string _shortClientID;
        /// <summary>
        /// Overwritten every time ClientId is set, so a value assigned here directly lasts only
        /// until the next ClientId assignment.
        /// </summary>
        public string shortClientID
        {
            get { return _shortClientID; }
            set
            {
                _shortClientID = value;
                RaisePropertyChanged(nameof(shortClientID));
            }
        }
        private string _traderId;
        public string TraderId
        {
            get { return _traderId; }
            set
            {
                _traderId = value;
                RaisePropertyChanged(nameof(TraderId));
            }
        }
        private string _traderIdStr;
        /// <summary>
        /// Not linked to TraderId; each must be set on its own.
        /// </summary>
        public string TraderIdString
        {
            get { return _traderIdStr; }
            set
            {
                _traderIdStr = value;
                RaisePropertyChanged(nameof(TraderIdString));
            }
        }
        private string _clientId;
        public string ClientId
        {
            get { return _clientId; }
            set
            {
                _clientId = value;
                // The lookup runs only when the master dictionary exists and has entries and the
                // session role's text equals the Trader or InstDealer enum name; every other case
                // clears the short id. The && chain short-circuits, so the role is not read when
                // the dictionary is null or empty.
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Count > 0 && (SessionData.GETInstance.Role == Common.Enumerations.Role.Trader.ToString() || SessionData.GETInstance.Role == Common.Enumerations.Role.InstDealer.ToString()))
                {
                    // A linear scan with a case-sensitive string match on CompleteClientId; when
                    // nothing matches, FirstOrDefault yields a default pair whose Value is null.
                    var tempDict = CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Where(objM => objM.Value.CompleteClientId == _clientId).FirstOrDefault();
                    // A null Value means no entry matched, and the short id is cleared rather than
                    // left at an earlier client's value.
                    if (tempDict.Value != null && tempDict.Value.CompleteClientId == _clientId)
                    {
                        this.shortClientID = tempDict.Value.ShortClientId;
                    }
                    else
                    {
                        this.shortClientID = String.Empty;
                    }
                }
                else
                {
                    this.shortClientID = string.Empty;
                }

                // Raised after shortClientID's own notification, so a listener reacting to
                // ClientId already sees the new short id.
                RaisePropertyChanged(nameof(ClientId));
            }
        }

        private string _clientType;

        public string ClientType
        {
            get { return _clientType; }
            set
            {
                _clientType = value;
                RaisePropertyChanged(nameof(ClientType));
            }
        }

        private string _clientID;

        /// <summary>
        /// Differs from ClientId only by letter case; setting it neither changes ClientId nor
        /// updates shortClientID.
        /// </summary>
        public string ClientID
        {
            get { return _clientID; }
            set
            {
                _clientID = value;
                RaisePropertyChanged(nameof(ClientID));
            }
        }
        private string _GrossPurchaseString;

        public string GrossPurchaseString
        {
            get { return _GrossPurchaseString; }
            set
            {
                _GrossPurchaseString = value;
                // Convert.ToDecimal parses with the current culture, so "1234.50" gives 1234.50m
                // under a culture that uses a dot as the decimal separator. An empty or
                // non-numeric string throws FormatException after the string field is already
                // stored and before any notification. A null string leaves the decimal at its
                // previous value.
                if (GrossPurchaseString != null)
                    GrossPurchaseStringsort = Convert.ToDecimal(GrossPurchaseString);
                RaisePropertyChanged(nameof(GrossPurchaseString));
            }
        }
        private decimal _GrossPurchaseStringsort;

        public decimal GrossPurchaseStringsort
        {
            get { return _GrossPurchaseStringsort; }
            set
            {
                _GrossPurchaseStringsort = value;
                RaisePropertyChanged(nameof(GrossPurchaseStringsort));
            }
        }
        private string _GrossSellString;

        public string GrossSellString
        {
            get { return _GrossSellString; }
            set
            {
                _GrossSellString = value;
                // Parsed the same way as GrossPurchaseString, with the same behaviour on null,
                // empty or non-numeric input.
                if (GrossSellString != null)
                    GrossSellStringsort = Convert.ToDecimal(GrossSellString);
                RaisePropertyChanged(nameof(GrossSellString));
            }
        }
        private decimal _GrossSellStringsort;

        public decimal GrossSellStringsort
        {
            get { return _GrossSellStringsort; }
            set
            {
                _GrossSellStringsort = value;
                RaisePropertyChanged(nameof(GrossSellStringsort));
            }
        }

        private long _netValue;

        public long NetValue
        {
            get { return _netValue; }
            set
            {
                _netValue = value;
                RaisePropertyChanged(nameof(NetValue));
            }
        }
        private double _netValueD;

        /// <summary>
        /// Kept independently of NetValue; neither setter updates the other.
        /// </summary>
        public double NetValueD
        {
            get { return _netValueD; }
            set
            {
                _netValueD = value;
                RaisePropertyChanged(nameof(NetValueD));
            }
        }
        private long _netPL;

        public long NetPL
        {
            get { return _netPL; }
            set
            {
                _netPL = value;
                RaisePropertyChanged(nameof(NetPL));
            }
        }

        private long _realPL;

        public long RealPL
        {
            get { return _realPL; }
            set
            {
                _realPL = value;
                RaisePropertyChanged(nameof(RealPL));
            }
        }

        private long _unRealPL;

        public long UnRealPL
        {
            get { return _unRealPL; }
            set
            {
                _unRealPL = value;
                RaisePropertyChanged(nameof(UnRealPL));
            }
        }

        /// <summary>
        /// These auto-properties raise no PropertyChanged, so a bound view does not see changes
        /// made after binding.
        /// </summary>
        public int BuyQty { get; set; }
        public int SellQty { get; set; }
        public int NetQty { get; set; }
        public double AvgBuyRate { get; set; }
        public double AvgSellRate { get; set; }
        public string Key { get; set; }
        public long ScripCode { get; set; }
        public double GrossPurchase { get; set; }
        /// <summary>
        /// Nothing in this class computes the In2Decimal, In4Decimal or In2Long variants from
        /// GrossPurchase, GrossSell or the P&amp;L fields; the filling code sets each one.
        /// </summary>
        public double GrossPurchaseIn2Decimal { get; set; }
        public double GrossPurchaseIn4Decimal { get; set; }
        public double GrossSell { get; set; }
        public double GrossSellIn2Decimal { get; set; }
        public double GrossSellIn4Decimal { get; set; }
        public long NetValueIn2Long { get; set; }
        public long NetPLIn2Long { get; set; }
        public long RealPLIn2Long { get; set; }
        public long UnRealPLIn2Long { get; set; }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Does nothing when no handler is subscribed. Every caller here passes a nameof name, so
        /// the empty default, which WPF treats as all properties changing, is not used in this
        /// class.
        /// </summary>
        private void RaisePropertyChanged(string propertyName = "")
        {
            var temp = PropertyChanged;
            if (temp != null)
            {
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, args);
            }
        }
    }

}
