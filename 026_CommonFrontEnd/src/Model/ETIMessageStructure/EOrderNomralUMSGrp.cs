/*
 * Holds one order row as plain get/set properties with no logic or validation. Numeric members
 * default to 0 and strings default to null. The row's date and time are kept as six separate
 * strings rather than one DateTime. EOrderRetUMSGrp derives from it without adding anything.
 * EOrderStopLossUMSGrp does not derive from this class and types several like-named members
 * differently, so moving data between the two means copying property by property, with casts where
 * the types differ.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderNomralUMSGrp
    {
        /// <summary>
        /// uint here but int in EOrderStopLossUMSGrp. A value above 2,147,483,647 cannot move there
        /// unchanged.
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

        /// <summary>
        /// Signed long. Nothing here checks that it is positive or unique among rows.
        /// </summary>
        private long _orderId;
        public long OrderId
        {
            get
            {
                return _orderId;
            }
            set
            {
                _orderId = value;
            }
        }

        /// <summary>
        /// Rate and TriggerRate are raw ints with no scaling applied and no rule relating one to
        /// the other.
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

        /// <summary>
        /// RevealQty, PendQty and MinQty are independent ints. Nothing relates them, so any
        /// combination, including negatives, is stored as set.
        /// </summary>
        private int _revealQty;
        public int RevealQty
        {
            get
            {
                return _revealQty;
            }
            set
            {
                _revealQty = value;
            }
        }

        private int _pendQty;
        public int PendQty
        {
            get
            {
                return _pendQty;
            }
            set
            {
                _pendQty = value;
            }
        }

        private int _retention;
        public int Retention
        {
            get
            {
                return _retention;
            }
            set
            {
                _retention = value;
            }
        }

        private int _orderTag;
        public int OrderTag
        {
            get
            {
                return _orderTag;
            }
            set
            {
                _orderTag = value;
            }
        }

        private int _triggerRate;
        public int TriggerRate
        {
            get
            {
                return _triggerRate;
            }
            set
            {
                _triggerRate = value;
            }
        }

        /// <summary>
        /// The property is named Type_c although its field is _type. EOrderStopLossUMSGrp uses a
        /// property plainly named Type, so name-based mapping between the two must handle both
        /// spellings.
        /// </summary>
        private string _type;
        public string Type_c
        {
            get
            {
                return _type;
            }
            set
            {
                _type = value;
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

        /// <summary>
        /// Day, Month, Year, Hour, Minute and Second are strings, so no range check runs. "31" for
        /// Month or an empty string is stored as is, and building a DateTime fails only when a
        /// reader parses a null or non-numeric part.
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
        /// int here. EOrderStopLossUMSGrp has CustodianCode (int) instead, and
        /// ETraderTradeOnlineUMSGrp declares CustCode as uint.
        /// </summary>
        private int _custCode;
        public int CustCode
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
        /// ushort here but short in EOrderStopLossUMSGrp, so values above 32,767 cannot be copied
        /// across unchanged.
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

        private int _minQty;
        public int MinQty
        {
            get
            {
                return _minQty;
            }
            set
            {
                _minQty = value;
            }
        }

        /// <summary>
        /// ulong here, while EOrderStopLossUMSGrp and the admin trade rows declare it long.
        /// Converting needs a cast, and values above 9,223,372,036,854,775,807 become negative in
        /// an unchecked cast.
        /// </summary>
        private ulong _locationId;
        public ulong LocationId
        {
            get
            {
                return _locationId;
            }
            set
            {
                _locationId = value;
            }
        }

        private string _cpcode;
        public string Cpcode
        {
            get
            {
                return _cpcode;
            }
            set
            {
                _cpcode = value;
            }
        }

        private string _filler;
        public string Filler
        {
            get
            {
                return _filler;
            }
            set
            {
                _filler = value;
            }
        }

        /// <summary>
        /// Yield and DirtyPrice have no counterpart in EOrderStopLossUMSGrp, so they are dropped
        /// when a row is copied into that type.
        /// </summary>
        private int _yield;
        public int Yield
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

        private long _dirtyPrice;
        public long DirtyPrice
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

        private string _actionBy;
        public string ActionBy
        {
            get
            {
                return _actionBy;
            }
            set
            {
                _actionBy = value;
            }
        }

        /// <summary>
        /// IsOnline is a string, not a bool, so callers must compare text. An unset value is null
        /// rather than false.
        /// </summary>
        private string _isOnline;
        public string IsOnline
        {
            get
            {
                return _isOnline;
            }
            set
            {
                _isOnline = value;
            }
        }
    }
}
