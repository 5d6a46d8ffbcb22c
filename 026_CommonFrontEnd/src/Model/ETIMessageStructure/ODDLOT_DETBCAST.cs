/*
 * Holds an odd-lot broadcast message in two classes. The header carries reserve fields, a time of
 * day split into hour, minute, second and millisecond shorts, a record count and a list of rows.
 * The row type carries one scrip's rates, trade counts, volumes, circuit limits and last-trade
 * time. Both classes inherit EBaseRequest and add only get/set properties with no checks or
 * conversions. The header and the rows are linked only through the list, and nothing here fills it
 * or keeps the count in step with it.
 */
using System.Collections.Generic;
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// The header of the broadcast; it adds its own fields on top of whatever EBaseRequest carries.
    /// </summary>
    public class EODDLOTDETBCAST : EBaseRequest
    {
        private int _Reservefield_l1;

        public int Reservefield_l1
        {
            get
            {
                return _Reservefield_l1;
            }

            set
            {
                _Reservefield_l1 = value;
            }
        }

    private int _Reservefield_l2;

        public int Reservefield_l2
        {
            get
            {
                return _Reservefield_l2;
            }

            set
            {
                _Reservefield_l2 = value;
            }
        }

    private uint _Reservefield_us;

    /// <summary>
    /// Unlike the two int reserve fields, this one is uint, so it cannot hold a negative value and
    /// reaches 4,294,967,295.
    /// </summary>
    public uint Reservefield_us
        {
            get
            {
                return _Reservefield_us;
            }

            set
            {
                _Reservefield_us = value;
            }
        }

        private short _Hour;

        /// <summary>
        /// The time of day is spread over four shorts with no range check, so 25 in Hour_s or 1500
        /// in MSec_s is accepted. A reader combining Hour_s 10, Min_s 15, Sec_s 30 and MSec_s 250
        /// would build 10:15:30.250 itself.
        /// </summary>
        public short Hour_s
        {
            get
            {
                return _Hour;
            }

            set
            {
                _Hour = value;
            }
        }

        private short _Min;

        public short Min_s
        {
            get
            {
                return _Min;
            }

            set
            {
                _Min = value;
            }
        }

        private short _Sec;

        public short Sec_s
        {
            get
            {
                return _Sec;
            }

            set
            {
                _Sec = value;
            }
        }

        private short _MSec;

        public short MSec_s
        {
            get
            {
                return _MSec;
            }

            set
            {
                _MSec = value;
            }
        }

        private short _Reservefield_s1;

        public short Reservefield_s1
        {
            get
            {
                return _Reservefield_s1;
            }

            set
            {
                _Reservefield_s1 = value;
            }
        }

        private short _Reservefield_s2;

        public short Reservefield_s2
        {
            get
            {
                return _Reservefield_s2;
            }

            set
            {
                _Reservefield_s2 = value;
            }
        }

        private short _NoofRecs;

        /// <summary>
        /// Stored apart from the list and never compared with it. If NoofRecs_s says 3 but the list
        /// holds 2 entries, nothing here notices, so the two must be set together.
        /// </summary>
        public short NoofRecs_s
        {
            get
            {
                return _NoofRecs;
            }

            set
            {
                _NoofRecs = value;
            }
        }        

        private List<object> _lstEODDLOTDETBCASTST;

        /// <summary>
        /// Typed as List&lt;object&gt;, so any object can be added, and a reader must cast each
        /// entry, for example to EODDLOTDETBCASTST. The field starts null, so calling Add on a
        /// fresh instance throws NullReferenceException until a list is assigned.
        /// </summary>
        public List<object> lstEODDLOTDETBCASTST 
        {
            get
            {
                return _lstEODDLOTDETBCASTST;
            }

            set
            {
                _lstEODDLOTDETBCASTST = value;
            }
        }


    }

    /// <summary>
    /// One row of the broadcast, held in the header's object list. Because it inherits
    /// EBaseRequest, each row also carries that base's members.
    /// </summary>
    public class EODDLOTDETBCASTST: EBaseRequest
    {
        private int _ScripCode;

        public int ScripCode_l
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
            }
        }

        private int _OpenRate;

        public int OpenRate_l
        {
            get
            {
                return _OpenRate;
            }

            set
            {
                _OpenRate = value;
            }
        }

        private int _PrevCloseRate;

        public int PrevCloseRate_l
        {
            get
            {
                return _PrevCloseRate;
            }

            set
            {
                _PrevCloseRate = value;
            }
        }

        private int _HighRate;

       public int HighRate_l
        {
            get
            {
                return _HighRate;
            }

            set
            {
                _HighRate = value;
            }
        }

        private int _LowRate;

        public int LowRate_l
        {
            get
            {
                return _LowRate;
            }

            set
            {
                _LowRate = value;
            }
        }

        private int _NoOfTrades;

        public int NoOfTrades_l
        {
            get
            {
                return _NoOfTrades;
            }

            set
            {
                _NoOfTrades = value;
            }
        }

        private long _TradedVolume;

        /// <summary>
        /// TradedVolume_l and LastTradeQty_l are long, while TradedValue_l and NoOfTrades_l are
        /// int. The value field therefore stops at 2,147,483,647 even though the volume can go far
        /// higher.
        /// </summary>
        public long TradedVolume_l
        {
            get
            {
                return _TradedVolume;
            }

            set
            {
                _TradedVolume = value;
            }
        }

        private int _TradedValue;

        public int TradedValue_l
        {
            get
            {
                return _TradedValue;
            }

            set
            {
                _TradedValue = value;
            }
        }

        private long _LastTradeQty;

        public long LastTradeQty_l
        {
            get
            {
                return _LastTradeQty;
            }

            set
            {
                _LastTradeQty = value;
            }
        }

        private int _LastTradeRate;

        public int LastTradeRate_l
        {
            get
            {
                return _LastTradeRate;
            }

            set
            {
                _LastTradeRate = value;
            }
        }

        private int _TClosePrice;

        public int TClosePrice_l
        {
            get
            {
                return _TClosePrice;
            }

            set
            {
                _TClosePrice = value;
            }
        }

        private string _Unit;

        /// <summary>
        /// A string with no length check, so null, an empty string or several characters are all
        /// accepted.
        /// </summary>
        public string Unit_c
        {
            get
            {
                return _Unit;
            }

            set
            {
                _Unit = value;
            }
        }

        private string _FillerAllignment1;

        public string FillerAllignment1
        {
            get
            {
                return _FillerAllignment1;
            }

            set
            {
                _FillerAllignment1 = value;
            }
        }

        private int _LowerCktLmt;

        /// <summary>
        /// No check keeps LowerCktLmt_l at or below UpperCktLmt_l, so a row with lower 500 and
        /// upper 400 is stored as is.
        /// </summary>
        public int LowerCktLmt_l
        {
            get
            {
                return _LowerCktLmt;
            }

            set
            {
                _LowerCktLmt = value;
            }
        }

        private int _UpperCktLmt;

        public int UpperCktLmt_l
        {
            get
            {
                return _UpperCktLmt;
            }

            set
            {
                _UpperCktLmt = value;
            }
        }

        private int _WtAvgRate;

        public int WtAvgRate_l
        {
            get
            {
                return _WtAvgRate;
            }

            set
            {
                _WtAvgRate = value;
            }
        }

        private short _MarketType;

        public short MarketType_s
        {
            get
            {
                return _MarketType;
            }

            set
            {
                _MarketType = value;
            }
        }

        private short _SessionNo;

        public short SessionNo_s
        {
            get
            {
                return _SessionNo;
            }

            set
            {
                _SessionNo = value;
            }
        }

        private string _LTPHour;

        /// <summary>
        /// Unlike the header's short time fields, the last-trade time parts are strings. A reader
        /// must parse each one, such as "09" into 9, and must handle null when a part was never
        /// set.
        /// </summary>
        public string LTPHour_c
        {
            get
            {
                return _LTPHour;
            }

            set
            {
                _LTPHour = value;
            }
        }

        private string _LTPMin;

        public string LTPMin_c
        {
            get
            {
                return _LTPMin;
            }

            set
            {
                _LTPMin = value;
            }
        }

        private string _LTPSec;

        public string LTPSec_c
        {
            get
            {
                return _LTPSec;
            }

            set
            {
                _LTPSec = value;
            }
        }

        private string _LTPMillisec;

        public string LTPMillisec_c
        {
            get
            {
                return _LTPMillisec;
            }

            set
            {
                _LTPMillisec = value;
            }
        }

        private string _FillerAllignment2;

        public string FillerAllignment2
        {
            get
            {
                return _FillerAllignment2;
            }

            set
            {
                _FillerAllignment2 = value;
            }
        }

    }
}
