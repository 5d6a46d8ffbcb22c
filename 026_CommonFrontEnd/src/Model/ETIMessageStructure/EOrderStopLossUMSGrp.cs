/*
 * Holds one stop-loss order row as plain get/set properties with no logic. Numbers default to 0
 * and strings default to null. It stands alone rather than deriving from EOrderNomralUMSGrp, and
 * EOrderRetStopLossUMSGrp derives from it unchanged. Compared with that class, it names its order
 * id SLOrderId, carries separate trigger and limit rates, and has no MinQty, Yield or DirtyPrice.
 * It also uses int, short and long where that class uses uint, ushort and ulong for ScripCode,
 * CAClass and LocationId.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderStopLossUMSGrp
    {
        /// <summary>
        /// Signed int here, so a uint ScripCode above 2,147,483,647 from EOrderNomralUMSGrp turns
        /// negative when cast unchecked.
        /// </summary>
        private int _scripCode;
        public int ScripCode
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
        /// Signed long. No check on sign or uniqueness is made here.
        /// </summary>
        private long _slOrderId;
        public long SLOrderId
        {
            get
            {
                return _slOrderId;
            }
            set
            {
                _slOrderId = value;
            }
        }

        /// <summary>
        /// TrgRate and LmtRate are two independent ints. No code here compares them or requires
        /// either to be set, so both stay 0 when unset.
        /// </summary>
        private int _trgRate;
        public int TrgRate
        {
            get
            {
                return _trgRate;
            }
            set
            {
                _trgRate = value;
            }
        }

        private int _lmtRate;
        public int LmtRate
        {
            get
            {
                return _lmtRate;
            }
            set
            {
                _lmtRate = value;
            }
        }

        /// <summary>
        /// Qty and RevealQty are separate signed ints with no check tying one to the other.
        /// </summary>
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

        /// <summary>
        /// Named Type here, where EOrderNomralUMSGrp exposes Type_c, so name-based copying must map
        /// between the two spellings.
        /// </summary>
        private string _type;
        public string Type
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
        /// Date and time parts are strings with no range or format check. Unset parts stay null,
        /// and any conversion to DateTime is left to the reader.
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
        /// CustodianCode is int here, while EOrderNomralUMSGrp names its int member CustCode.
        /// </summary>
        private int _custodianCode;
        public int CustodianCode
        {
            get
            {
                return _custodianCode;
            }
            set
            {
                _custodianCode = value;
            }
        }

        /// <summary>
        /// short, so values range from -32,768 to 32,767. A ushort CAClass above 32,767 wraps
        /// negative when cast unchecked.
        /// </summary>
        private short _caClass;
        public short CAClass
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
        /// Signed long here but ulong in EOrderNomralUMSGrp, so moving values either way needs a
        /// cast.
        /// </summary>
        private long _locationId;
        public long LocationId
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
        /// IsOnline is text, not a bool, and stays null until set.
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
