/*
 * Holds the fields of one trade tied to a split instruction: scrip, rate, quantity, counterparty
 * member and trader, client and transaction identifiers, and a timestamp broken into separate
 * strings. Every setter only stores its value. Unlike the other models beside it, nothing here
 * raises a change notification even though the class derives from BaseViewModel, so a binding is
 * not told of changes made after it reads a value.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Institution
{
    public class InstitutionInstructionTradeModel : BaseViewModel
    {
        /// <summary>
        /// SplitInstructionID has the same name and int type as OTPositionModel.SplitInstructionID,
        /// so the two can be compared directly.
        /// </summary>
        private int _SplitInstructionID;
        public int SplitInstructionID
        {
            get { return _SplitInstructionID; }
            set
            {
                _SplitInstructionID = value;
            }
        }

        private int _ScripCode;
        public int ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
            }
        }

        private int _TradeID;
        public int TradeID
        {
            get { return _TradeID; }
            set
            {
                _TradeID = value;
            }
        }

        /// <summary>
        /// Rate is an int, so it holds no fractional part; a price with decimals has to be scaled
        /// or rounded to a whole number before assignment.
        /// </summary>
        private int _Rate;
        public int Rate
        {
            get { return _Rate; }
            set
            {
                _Rate = value;
            }
        }

        private int _Qty;
        public int Qty
        {
            get { return _Qty; }
            set
            {
                _Qty = value;
            }
        }

        private int _OppMemberID;
        public int OppMemberID
        {
            get { return _OppMemberID; }
            set
            {
                _OppMemberID = value;
            }
        }

        private int _OppTraderID;
        public int OppTraderID
        {
            get { return _OppTraderID; }
            set
            {
                _OppTraderID = value;
            }
        }

        private int _TransactionTag;
        public int TransactionTag
        {
            get { return _TransactionTag; }
            set
            {
                _TransactionTag = value;
            }
        }

        private int _CustCode;
        public int CustCode
        {
            get { return _CustCode; }
            set
            {
                _CustCode = value;
            }
        }

        /// <summary>
        /// TransactionID is the only long identifier in the class; the other identifiers are ints
        /// and are limited to int range.
        /// </summary>
        private long _TransactionID;
        public long TransactionID
        {
            get { return _TransactionID; }
            set
            {
                _TransactionID = value;
            }
        }

        private short _CAClass;
        public short CAClass
        {
            get { return _CAClass; }
            set
            {
                _CAClass = value;
            }
        }

        /// <summary>
        /// Filler is stored as given and nothing in this class reads it.
        /// </summary>
        private short _Filler;
        public short Filler
        {
            get { return _Filler; }
            set
            {
                _Filler = value;
            }
        }

        /// <summary>
        /// The timestamp is kept as six separate strings from Year to Second; the class neither
        /// validates them nor combines them into a date, so any reader must assemble and parse them
        /// itself.
        /// </summary>
        private string _Year;
        public string Year
        {
            get { return _Year; }
            set
            {
                _Year = value;
            }
        }

        private string _Month;
        public string Month
        {
            get { return _Month; }
            set
            {
                _Month = value;
            }
        }

        private string _Day;
        public string Day
        {
            get { return _Day; }
            set
            {
                _Day = value;
            }
        }

        private string _Hour;
        public string Hour
        {
            get { return _Hour; }
            set
            {
                _Hour = value;
            }
        }

        private string _Minute;
        public string Minute
        {
            get { return _Minute; }
            set
            {
                _Minute = value;
            }
        }

        private string _Second;
        public string Second
        {
            get { return _Second; }
            set
            {
                _Second = value;
            }
        }

        private string _TransactionType;
        public string TransactionType
        {
            get { return _TransactionType; }
            set
            {
                _TransactionType = value;
            }
        }

        /// <summary>
        /// BuyOrSell and TransactionType are free strings; no set of allowed values is enforced
        /// here.
        /// </summary>
        private string _BuyOrSell;
        public string BuyOrSell
        {
            get { return _BuyOrSell; }
            set
            {
                _BuyOrSell = value;
            }
        }

        private string _ClientID;
        public string ClientID
        {
            get { return _ClientID; }
            set
            {
                _ClientID = value;
            }
        }

        private string _CPCode;
        public string CPCode
        {
            get { return _CPCode; }
            set
            {
                _CPCode = value;
            }
        }

        /// <summary>
        /// GeneratedFrom also appears on OTPositionModel with the same string type.
        /// </summary>
        private string _GeneratedFrom;
        public string GeneratedFrom
        {
            get { return _GeneratedFrom; }
            set
            {
                _GeneratedFrom = value;
            }
        }
    }
}
