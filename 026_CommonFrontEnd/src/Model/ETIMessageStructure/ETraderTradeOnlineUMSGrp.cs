/*
 * Holds one trader trade row as plain get/set properties with no logic. Numbers default to 0 and
 * strings default to null. Compared with the admin trade rows, it has no settlement, trader,
 * filler, location, partition or sequence members. It keeps the trade time as six separate date
 * and time strings instead of a TimeStamp string, and declares Yield and DirtyPrice unsigned.
 * ETraderTradeOnlineUMS exposes a List<object> named after this class, so nothing enforces that
 * the list holds this type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETraderTradeOnlineUMSGrp
    {
        /// <summary>
        /// ScripCode and TradeId are uint, so a negative int needs an unchecked cast and wraps,
        /// with -1 becoming 4,294,967,295.
        /// </summary>
        private uint _scripCode;
        public uint ScripCode
        {
            get
            {
                return _scripCode;
            }
            set
            {
                _scripCode = value;
            }
        }

        private uint _tradeId;
        public uint TradeId
        {
            get
            {
                return _tradeId;
            }
            set
            {
                _tradeId = value;
            }
        }

        /// <summary>
        /// Rate and Qty are signed ints stored as given, with no scaling or range check.
        /// </summary>
        private int _rate;
        public int Rate
        {
            get
            {
                return _rate;
            }
            set
            {
                _rate = value;
            }
        }

        private int _qty;
        public int Qty
        {
            get
            {
                return _qty;
            }
            set
            {
                _qty = value;
            }
        }

        /// <summary>
        /// OppMemberId and OppTraderId are plain ints with no check against any other member.
        /// </summary>
        private int _oppMemberId;
        public int OppMemberId
        {
            get
            {
                return _oppMemberId;
            }
            set
            {
                _oppMemberId = value;
            }
        }

        private int _oppTraderId;
        public int OppTraderId
        {
            get
            {
                return _oppTraderId;
            }
            set
            {
                _oppTraderId = value;
            }
        }

        /// <summary>
        /// Day through Second are strings, so values such as "00" or "" are stored unchecked.
        /// Composing a DateTime needs each part parsed, and a null part fails there.
        /// </summary>
        private string _day;
        public string Day
        {
            get
            {
                return _day;
            }
            set
            {
                _day = value;
            }
        }

        private string _month;
        public string Month
        {
            get
            {
                return _month;
            }
            set
            {
                _month = value;
            }
        }

        private string _year;
        public string Year
        {
            get
            {
                return _year;
            }
            set
            {
                _year = value;
            }
        }

        private string _hour;
        public string Hour
        {
            get
            {
                return _hour;
            }
            set
            {
                _hour = value;
            }
        }

        private string _minute;
        public string Minute
        {
            get
            {
                return _minute;
            }
            set
            {
                _minute = value;
            }
        }

        private string _second;
        public string Second
        {
            get
            {
                return _second;
            }
            set
            {
                _second = value;
            }
        }

        private string _clientId;
        public string ClientId
        {
            get
            {
                return _clientId;
            }
            set
            {
                _clientId = value;
            }
        }

        /// <summary>
        /// TransactionType and BuyOrSell accept any string, and nothing here limits them to set
        /// letters.
        /// </summary>
        private string _transactionType;
        public string TransactionType
        {
            get
            {
                return _transactionType;
            }
            set
            {
                _transactionType = value;
            }
        }

        private string _buyOrSell;
        public string BuyOrSell
        {
            get
            {
                return _buyOrSell;
            }
            set
            {
                _buyOrSell = value;
            }
        }

        private string _orderTimeStamp;
        public string OrderTimeStamp
        {
            get
            {
                return _orderTimeStamp;
            }
            set
            {
                _orderTimeStamp = value;
            }
        }

        /// <summary>
        /// ulong here, while ETradeEnhancementQueryUMS keeps TransactionId_ll as a signed long, so
        /// values above 9,223,372,036,854,775,807 cannot pass between them unchanged.
        /// </summary>
        private ulong _transactionId;
        public ulong TransactionId
        {
            get
            {
                return _transactionId;
            }
            set
            {
                _transactionId = value;
            }
        }

        private uint _transactionTag;
        public uint TransactionTag
        {
            get
            {
                return _transactionTag;
            }
            set
            {
                _transactionTag = value;
            }
        }

        /// <summary>
        /// uint CustCode here, while EOrderNomralUMSGrp declares CustCode as int. A negative int
        /// cast unchecked becomes a large uint.
        /// </summary>
        private uint _custCode;
        public uint CustCode
        {
            get
            {
                return _custCode;
            }
            set
            {
                _custCode = value;
            }
        }

        /// <summary>
        /// ushort, so values from 0 to 65,535. Classes declaring CAClass as short hold only up to
        /// 32,767.
        /// </summary>
        private ushort _caClass;
        public ushort CAClass
        {
            get
            {
                return _caClass;
            }
            set
            {
                _caClass = value;
            }
        }

        /// <summary>
        /// Yield is uint and DirtyPrice ulong here, while the admin trade rows use int and long. A
        /// negative value from there, such as -1, becomes 4,294,967,295 for Yield in an unchecked
        /// cast.
        /// </summary>
        private uint _yield;
        public uint Yield
        {
            get
            {
                return _yield;
            }
            set
            {
                _yield = value;
            }
        }

        private ulong _dirtyPrice;
        public ulong DirtyPrice
        {
            get
            {
                return _dirtyPrice;
            }
            set
            {
                _dirtyPrice = value;
            }
        }

    }
}
