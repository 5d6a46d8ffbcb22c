/*
 * Holds a flat query result as get/set properties. Unlike the list-bearing UMS types, it has no
 * base class, no MessageTag, no record count and no list of rows. Every member is a plain field
 * with no checks. Several members use a different type from the like-named members of the trade
 * rows, such as int TradeId_l against uint TradeId and long TransactionId_ll against ulong
 * TransactionId.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeEnhancementQueryUMS
    {
        private int _instrumentCode;
        public int InstrumentCode_l
        {
            get
            {
                return _instrumentCode;
            }
            set
            {
                _instrumentCode = value;
            }
        }

        /// <summary>
        /// Rate_l and Qty_l are signed ints kept as given, with no scaling or range check.
        /// </summary>
        private int _rate;
        public int Rate_l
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
        /// TransactTime_ll is a long and Date_l an int. Neither is converted to a DateTime here,
        /// and no range is enforced.
        /// </summary>
        private long _transactTime;
        public long TransactTime_ll
        {
            get
            {
                return _transactTime;
            }
            set
            {
                _transactTime = value;
            }
        }

        /// <summary>
        /// Signed long, whereas the trade rows hold TransactionId as ulong. An unchecked cast of a
        /// ulong above 9,223,372,036,854,775,807 gives a negative number here.
        /// </summary>
        private long _transactionId;
        public long TransactionId_ll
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

        private long _applSeqNum;
        public long ApplSeqNum_ll
        {
            get
            {
                return _applSeqNum;
            }
            set
            {
                _applSeqNum = value;
            }
        }

        private int _trader;
        public int Trader_l
        {
            get
            {
                return _trader;
            }
            set
            {
                _trader = value;
            }
        }

        /// <summary>
        /// Signed int, against uint TradeId in the trade rows. A TradeId above 2,147,483,647 does
        /// not fit.
        /// </summary>
        private int _tradeId;
        public int TradeId_l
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

        private int _productIdentifier;
        public int ProductIdentifier_l
        {
            get
            {
                return _productIdentifier;
            }
            set
            {
                _productIdentifier = value;
            }
        }

        private int _date;
        public int Date_l
        {
            get
            {
                return _date;
            }
            set
            {
                _date = value;
            }
        }

        private int _qty;
        public int Qty_l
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
        /// CAClass_s and PartitionId_s are short, while the admin trade rows use ushort, so values
        /// above 32,767 do not fit.
        /// </summary>
        private short _caClass;
        public short CAClass_s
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

        private short _partitionId;
        public short PartitionId_s
        {
            get
            {
                return _partitionId;
            }
            set
            {
                _partitionId = value;
            }
        }

        /// <summary>
        /// The string members accept any length and content, and unset ones are null.
        /// </summary>
        private string _buyOrSell;
        public string BuyOrSell_c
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

        private string _acceptanceIndicator;
        public string AcceptanceIndicator_c
        {
            get
            {
                return _acceptanceIndicator;
            }
            set
            {
                _acceptanceIndicator = value;
            }
        }

        private string _cpcode;
        public string Cpcode_ca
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

        private string _clientId;
        public string ClientId_ca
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

        private string _filler;
        public string Filler_c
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
    }
}
