/*
 * Holds one client's position in one scrip for display: buy and sell quantities, average rates,
 * net quantity and value, break-even and profit/loss figures, plus segment, settlement and
 * identity fields. Properties written with full get/set blocks call OnPropertyChanged after
 * storing, while the expression-bodied ones store silently. Each of the four average-rate text
 * setters also parses its non-null text into a matching decimal "sort" property, whose own setter
 * notifies first, before the text property's notification. No figure is computed from another
 * here; callers fill every field.
 */
using System;

namespace CommonFrontEnd.Model.Trade
{
    public class CWSWDetailPositionModel : System.ComponentModel.INotifyPropertyChanged
    {
        /// <summary>
        /// GrossPurchase and GrossSell are doubles whose setters raise no notification, unlike the
        /// block-bodied properties below, so a listener is not told when they change.
        /// </summary>
        private double grossPurchase;

        private double grossSell;

        public double GrossPurchase
        {
            get => grossPurchase; set => grossPurchase = value;
        }
        public double GrossSell
        {
            get => grossSell; set => grossSell = value;
        }

        private string clientId;
        public string ClientId
        {
            get
            {
                return clientId;
            }
            set
            {
                clientId = value;
                 OnPropertyChanged(b.wn.쌢싻());
            }
        }

        private string scripID;
        public string ScripID
        {
            get
            {
                return scripID;
            }
            set
            {
                scripID = value;
                 OnPropertyChanged(b.wn.싡슻());
            }
        }

        private int buyQty;
        public int BuyQty
        {
            get
            {
                return buyQty;
            }
            set
            {
                buyQty = value;
                 OnPropertyChanged(b.wn.실쌈());
            }
        }

        private string avgBuyRateString;
        public string AvgBuyRateString
        {
            get
            {
                return avgBuyRateString;
            }
            set
            {
                avgBuyRateString = value;
                // The check reads back through the property after storing, so it sees the new
                // value. Null skips the parse and leaves AvgBuyRateStringsort at its previous
                // value. Convert.ToDecimal parses with the current culture, so "12.50" gives
                // 12.50m and notifies the sort property before this one. Text that is not a number
                // throws FormatException after the string field is already updated, so neither
                // notification is raised.
                if (AvgBuyRateString != null) {AvgBuyRateStringsort = Convert.ToDecimal(AvgBuyRateString);}
                 OnPropertyChanged(b.wn.싩싟());
}
        }

        /// <summary>
        /// Decimal form of AvgBuyRateString. By this value 9.5 orders before 10.25, whereas the
        /// text "9.5" compares after "10.25". It can also be set directly, after which it may
        /// disagree with the text.
        /// </summary>
        private decimal avgBuyRateStringsort;
        public decimal AvgBuyRateStringsort
        {
            get
            {
                return avgBuyRateStringsort;
            }
            set
            {
                avgBuyRateStringsort = value;
                 OnPropertyChanged(b.wn.싩시());
            }
        }

        private string avgBuyRateString4DecimalCheck;
        public string AvgBuyRateString4DecimalCheck
        {
            get
            {
                return avgBuyRateString4DecimalCheck;
            }
            set
            {
                avgBuyRateString4DecimalCheck = value;
                // Same parse-on-set step for the four-decimal text: non-null text such as
                // "101.2575" becomes 101.2575m in AvgBuyRateString4DecimalChecksort before this
                // property notifies.
                if (AvgBuyRateString4DecimalCheck != null) {AvgBuyRateString4DecimalChecksort = Convert.ToDecimal(AvgBuyRateString4DecimalCheck);}
                 OnPropertyChanged(b.wn.싩쌋());
}
        }

        /// <summary>
        /// Decimal form of AvgBuyRateString4DecimalCheck. It is written by that setter and keeps
        /// its previous value whenever the text is set to null.
        /// </summary>
        private decimal avgBuyRateString4DecimalChecksort;
        public decimal AvgBuyRateString4DecimalChecksort
        {
            get
            {
                return avgBuyRateString4DecimalChecksort;
            }
            set
            {
                avgBuyRateString4DecimalChecksort = value;
                 OnPropertyChanged(b.wn.싩슭());
            }
        }

        private int sellQty;
        public int SellQty
        {
            get
            {
                return sellQty;
            }
            set
            {
                sellQty = value;
                 OnPropertyChanged(b.wn.싩싧());
            }
        }

        private string avgSellRateString;
        public string AvgSellRateString
        {
            get
            {
                return avgSellRateString;
            }
            set
            {
                avgSellRateString = value;
                // Sell-side counterpart of the buy parse. Non-null text updates
                // AvgSellRateStringsort first, and null leaves that decimal unchanged.
                if (AvgSellRateString != null) {AvgSellRateStringsort = Convert.ToDecimal(AvgSellRateString);}
                 OnPropertyChanged(b.wn.싩싉());
}
        }

        private decimal avgSellRateStringsort;
        public decimal AvgSellRateStringsort
        {
            get
            {
                return avgSellRateStringsort;
            }
            set
            {
                avgSellRateStringsort = value;
                 OnPropertyChanged(b.wn.싩슪());
            }
        }

        private string avgSellRateString4DecimalCheck;
        public string AvgSellRateString4DecimalCheck
        {
            get
            {
                return avgSellRateString4DecimalCheck;
            }
            set
            {
                avgSellRateString4DecimalCheck = value;
                // As with the other rate texts, a non-numeric value throws here, leaving the new
                // string stored but AvgSellRateString4DecimalChecksort and both notifications
                // untouched.
                if (AvgSellRateString4DecimalCheck != null) {AvgSellRateString4DecimalChecksort = Convert.ToDecimal(AvgSellRateString4DecimalCheck);}
                 OnPropertyChanged(b.wn.싩싁());
}
        }

        private decimal avgSellRateString4DecimalChecksort;
        public decimal AvgSellRateString4DecimalChecksort
        {
            get
            {
                return avgSellRateString4DecimalChecksort;
            }
            set
            {
                avgSellRateString4DecimalChecksort = value;
                 OnPropertyChanged(b.wn.싩슱());
            }
        }

        /// <summary>
        /// NetQty is stored as given; nothing derives it from BuyQty and SellQty. Setting a buy of
        /// 500 and a sell of 200 leaves NetQty at whatever was last assigned.
        /// </summary>
        private int netQty;
        public int NetQty
        {
            get
            {
                return netQty;
            }
            set
            {
                netQty = value;
                 OnPropertyChanged(b.wn.싩싰());
            }
        }

        /// <summary>
        /// NetValue (long) and NetValueD (double) have separate fields and separate notifications.
        /// Assigning one does not update the other.
        /// </summary>
        private long netValue;
        public long NetValue
        {
            get
            {
                return netValue;
            }
            set
            {
                netValue = value;
                 OnPropertyChanged(b.wn.실쌘());
            }
        }

        private double netValueD;
        public double NetValueD
        {
            get
            {
                return netValueD;
            }
            set
            {
                netValueD = value;
                 OnPropertyChanged(b.wn.실슩());
            }
        }

        /// <summary>
        /// BEP is a notifying long, separate from the silent BEPString further down. Neither is set
        /// from the other.
        /// </summary>
        private long bep;
        public long BEP
        {
            get
            {
                return bep;
            }
            set
            {
                bep = value;
                 OnPropertyChanged(b.wn.싩슴());
            }
        }

        /// <summary>
        /// RealPL, UnRealPL and NetPL are independent fields. NetPL is not computed here as the sum
        /// of the other two.
        /// </summary>
        private long realPL;
        public long RealPL
        {
            get
            {
                return realPL;
            }
            set
            {
                realPL = value;
                 OnPropertyChanged(b.wn.실슧());
            }
        }

        private long unRealPL;
        public long UnRealPL
        {
            get
            {
                return unRealPL;
            }
            set
            {
                unRealPL = value;
                 OnPropertyChanged(b.wn.실싐());
            }
        }

        private long netPL;
        public long NetPL
        {
            get
            {
                return netPL;
            }
            set
            {
                netPL = value;
                 OnPropertyChanged(b.wn.실쌔());
            }
        }

        private string isinNum;
        public string ISINNum
        {
            get
            {
                return isinNum;
            }
            set
            {
                isinNum = value;
                 OnPropertyChanged(b.wn.싩슶());
            }
        }

        private string segment;
        public string Segment
        {
            get
            {
                return segment;
            }
            set
            {
                segment = value;
                 OnPropertyChanged(b.wn.싟싗());
            }
        }

        private string settlementNo;
        public string SettlementNo
        {
            get
            {
                return settlementNo;
            }
            set
            {
                settlementNo = value;
                 OnPropertyChanged(b.wn.싩쌜());
            }
        }

        private string settlementType;
        public string SettlementType
        {
            get
            {
                return settlementType;
            }
            set
            {
                settlementType = value;
                 OnPropertyChanged(b.wn.싟쌛());
            }
        }

        /// <summary>
        /// From here down, setters store without calling OnPropertyChanged. This includes the
        /// double and 2/4-decimal rate variants that sit beside the notifying text and sort
        /// properties above. None is derived from another property.
        /// </summary>
        private string scripName;
        public string ScripName { get => scripName; set => scripName = value; }

        private double avgBuyRate;
        public double AvgBuyRate { get => avgBuyRate; set => avgBuyRate = value; }

        private double avgBuyRateIn2Decimal;
        public double AvgBuyRateIn2Decimal { get => avgBuyRateIn2Decimal; set => avgBuyRateIn2Decimal = value; }

        private double avgBuyRateIn4Decimal;
        public double AvgBuyRateIn4Decimal { get => avgBuyRateIn4Decimal; set => avgBuyRateIn4Decimal = value; }

        private double avgSellRate;
        public double AvgSellRate { get => avgSellRate; set => avgSellRate = value; }

        private double avgSellRateIn2Decimal;
        public double AvgSellRateIn2Decimal { get => avgSellRateIn2Decimal; set => avgSellRateIn2Decimal = value; }

        private double avgSellRateIn4Decimal;
        public double AvgSellRateIn4Decimal { get => avgSellRateIn4Decimal; set => avgSellRateIn4Decimal = value; }

        /// <summary>
        /// NetValueIn2long is a third net-value field beside NetValue and NetValueD, and is set on
        /// its own.
        /// </summary>
        private long netValueIn2long;
        public long NetValueIn2long { get => netValueIn2long; set => netValueIn2long = value; }

        private string bepString;
        public string BEPString { get => bepString; set => bepString = value; }

        /// <summary>
        /// The In2Long profit/loss variants mirror RealPL, UnRealPL and NetPL but share no storage
        /// with them and raise no notification.
        /// </summary>
        private long realPLIn2Long;
        public long RealPLIn2Long { get => realPLIn2Long; set => realPLIn2Long = value; }

        private long unRealPLIn2Long;
        public long UnRealPLIn2Long { get => unRealPLIn2Long; set => unRealPLIn2Long = value; }

        private long netPLIn2Long;
        public long NetPLIn2Long { get => netPLIn2Long; set => netPLIn2Long = value; }

        private string traderId;
        public string TraderId { get => traderId; set => traderId = value; }
        private string clientType;
        public string ClientType { get => clientType; set => clientType = value; }
        /// <summary>
        /// ClientID here and ClientId above are distinct properties whose names differ only in
        /// case. Only ClientId notifies, and setting one leaves the other unchanged.
        /// </summary>
        private string clientID;
        public string ClientID { get => clientID; set => clientID = value; }
        /// <summary>
        /// ScripCode is a long kept apart from the string ScripID; neither is filled from the
        /// other.
        /// </summary>
        private long scripCode;
        public long ScripCode { get => scripCode; set => scripCode = value; }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Private, so only the block-bodied setters above raise PropertyChanged. With no handler
        /// attached, it returns without building event args.
        /// </summary>
        private void OnPropertyChanged(string propertyName = "")
        {
            System.ComponentModel.PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, args);
            }
        }
    }
}
