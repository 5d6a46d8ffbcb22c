/*
 * Defines plain data holders for order requests, order replies and the message classes whose names
 * end in UMS, each value kept in a private field behind a public get/set property. There are no
 * methods, no shared or static state and no required order of calls: an instance is filled through
 * its setters and read back through its getters. Every instance is independent, and until a setter
 * runs, numeric fields hold 0 while string and list fields hold null. Most classes derive from
 * EorderBaseReply, EOrderRequest derives from EorderBaseRequest, and ETradeEnhancementUMS and
 * ENoOFNotAffectedOrdersUMSGrp have no base class.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Has no base class, unlike the other UMS classes, so it cannot be held in a variable or
    /// collection typed as EorderBaseReply. Its property suffixes track the field type throughout:
    /// _l is Int32, _ll is Int64, _s is Int16, and _c and _ca are strings. That lets a reader see
    /// the width of each value from its name.
    /// </summary>
    public class ETradeEnhancementUMS
    {
        #region Properties
        /// <summary>
        /// Int32 holds values from -2,147,483,648 to 2,147,483,647. Assigning a 64-bit value here
        /// needs an explicit cast, which wraps rather than throws in an unchecked context.
        /// </summary>
        private System.Int32 _instrumentCode_l;
        public System.Int32 InstrumentCode_l
        {
            get { return _instrumentCode_l; }
            set { _instrumentCode_l = value; }
        }

        private System.Int32 _rate_l;
        public System.Int32 Rate_l
        {
            get { return _rate_l; }
            set { _rate_l = value; }
        }

        /// <summary>
        /// The time is one Int64, whereas the reply classes below split their timestamps into
        /// separate string parts. The class fixes no unit or epoch, so any conversion to a DateTime
        /// is up to the reader of the value.
        /// </summary>
        private System.Int64 _transactTime_ll;
        public System.Int64 TransactTime_ll
        {
            get { return _transactTime_ll; }
            set { _transactTime_ll = value; }
        }

        /// <summary>
        /// TransactionId_ll and ApplSeqNum_ll are both Int64 and fully independent. The setters
        /// enforce no uniqueness, ordering or relation between them.
        /// </summary>
        private System.Int64 _transactionId_ll;
        public System.Int64 TransactionId_ll
        {
            get { return _transactionId_ll; }
            set { _transactionId_ll = value; }
        }

        private System.Int64 _applSeqNum_ll;
        public System.Int64 ApplSeqNum_ll
        {
            get { return _applSeqNum_ll; }
            set { _applSeqNum_ll = value; }
        }

        private System.Int32 _trader_l;
        public System.Int32 Trader_l
        {
            get { return _trader_l; }
            set { _trader_l = value; }
        }

        /// <summary>
        /// TradeId_l is only Int32 while TransactionId_ll is Int64, so copying one into the other
        /// needs a cast. For example, (int)4294967297L yields 1 in an unchecked context.
        /// </summary>
        private System.Int32 _tradeId_l;
        public System.Int32 TradeId_l
        {
            get { return _tradeId_l; }
            set { _tradeId_l = value; }
        }

        private System.Int32 _productIdentifier_l;
        public System.Int32 ProductIdentifier_l
        {
            get { return _productIdentifier_l; }
            set { _productIdentifier_l = value; }
        }

        /// <summary>
        /// The date is a bare Int32 and no format is enforced. Any integer, including 0 or a
        /// negative value, is accepted.
        /// </summary>
        private System.Int32 _date_l;
        public System.Int32 Date_l
        {
            get { return _date_l; }
            set { _date_l = value; }
        }

        private System.Int32 _qty_l;
        public System.Int32 Qty_l
        {
            get { return _qty_l; }
            set { _qty_l = value; }
        }

        /// <summary>
        /// CAClass_s is Int16, like CAClass on EOrderRequest and ESLTriggerUMS, so the value can be
        /// copied between them without conversion. The range is -32,768 to 32,767.
        /// </summary>
        private System.Int16 _caClass_s;
        public System.Int16 CAClass_s
        {
            get { return _caClass_s; }
            set { _caClass_s = value; }
        }

        /// <summary>
        /// Int16, the same type as PartitionID on EMassCancelUMS.
        /// </summary>
        private System.Int16 _partitionId_s;
        public System.Int16 PartitionId_s
        {
            get { return _partitionId_s; }
            set { _partitionId_s = value; }
        }

        /// <summary>
        /// Although the suffix is _c, the field is a string, so nothing limits it to one character.
        /// It stays null until set.
        /// </summary>
        private System.String _buyOrSell_c;
        public System.String BuyOrSell_c
        {
            get { return _buyOrSell_c; }
            set { _buyOrSell_c = value; }
        }

        private System.String _acceptanceIndicator_c;
        public System.String AcceptanceIndicator_c
        {
            get { return _acceptanceIndicator_c; }
            set { _acceptanceIndicator_c = value; }
        }

        /// <summary>
        /// Cpcode_ca and ClientId_ca are stored exactly as given, with no padding, trimming or
        /// length limit applied by the setter.
        /// </summary>
        private System.String _cpcode_ca;
        public System.String Cpcode_ca
        {
            get { return _cpcode_ca; }
            set { _cpcode_ca = value; }
        }

        private System.String _clientId_ca;
        public System.String ClientId_ca
        {
            get { return _clientId_ca; }
            set { _clientId_ca = value; }
        }

        /// <summary>
        /// Stored and returned unchanged like every other property. Nothing in this class reads or
        /// fills it.
        /// </summary>
        private System.String _filler_c;
        public System.String Filler_c
        {
            get { return _filler_c; }
            set { _filler_c = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// This is the only class here that derives from EorderBaseRequest. If only some setters are
    /// called, the remaining integers are sent on as 0 and the strings as null. Values are not
    /// range-checked, so a caller building a request must set every field the receiver relies on.
    /// </summary>
    public class EOrderRequest : EorderBaseRequest
    {
        #region Properties
        /// <summary>
        /// The setter accepts any Int32. Which message codes are valid is not decided here.
        /// </summary>
        private Int32 _msgType;
        public Int32 MsgType
        {
            get { return _msgType; }
            set { _msgType = value; }
        }

        private Int32 _scripCode;
        public Int32 ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }

        /// <summary>
        /// Qty, RevealQty and MinQty are independent setters. The class never checks that RevealQty
        /// or MinQty stays at or below Qty, so a request with Qty 100 and RevealQty 500 is stored
        /// without complaint.
        /// </summary>
        private Int32 _qty;
        public Int32 Qty
        {
            get { return _qty; }
            set { _qty = value; }
        }

        private Int32 _revealQty;
        public Int32 RevealQty
        {
            get { return _revealQty; }
            set { _revealQty = value; }
        }

        /// <summary>
        /// Rate and TriggeredRate are plain Int32 values with no scaling or sign rule applied. Both
        /// default to 0 when unset.
        /// </summary>
        private Int32 _rate;
        public Int32 Rate
        {
            get { return _rate; }
            set { _rate = value; }
        }

        private Int32 _triggeredRate;
        public Int32 TriggeredRate
        {
            get { return _triggeredRate; }
            set { _triggeredRate = value; }
        }

        private Int32 _minQty;
        public Int32 MinQty
        {
            get { return _minQty; }
            set { _minQty = value; }
        }

        /// <summary>
        /// CustCode is an Int32 and ClientId is a string. They are kept separately, and setting one
        /// does not fill the other.
        /// </summary>
        private Int32 _custCode;
        public Int32 CustCode
        {
            get { return _custCode; }
            set { _custCode = value; }
        }

        private Int32 _filler;
        public Int32 Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }

        private Int32 _fillerA1;
        public Int32 FillerA1
        {
            get { return _fillerA1; }
            set { _fillerA1 = value; }
        }

        /// <summary>
        /// MsgTag3 is Int32 while MsgTag2 is a string. EOrderReply and EBowOrderReply declare both
        /// tags with the same types, so the tags can be copied from request to reply by direct
        /// assignment.
        /// </summary>
        private Int32 _msgTag3;
        public Int32 MsgTag3
        {
            get { return _msgTag3; }
            set { _msgTag3 = value; }
        }

        /// <summary>
        /// OrderId is Int64 here and on every reply and UMS class that has one, so order ids pass
        /// between them without narrowing.
        /// </summary>
        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        /// <summary>
        /// Int64, the same type as LocationId on ESLTriggerUMS.
        /// </summary>
        private Int64 _locationId;
        public Int64 LocationId
        {
            get { return _locationId; }
            set { _locationId = value; }
        }

        private Int32 _fillerA3;
        public Int32 FillerA3
        {
            get { return _fillerA3; }
            set { _fillerA3 = value; }
        }

        private Int16 _fillerB1;
        public Int16 FillerB1
        {
            get { return _fillerB1; }
            set { _fillerB1 = value; }
        }

        private Int16 _fillerB2;
        public Int16 FillerB2
        {
            get { return _fillerB2; }
            set { _fillerB2 = value; }
        }

        private string _clientId;
        public string ClientId
        {
            get { return _clientId; }
            set { _clientId = value; }
        }

        /// <summary>
        /// Spelled CPcode here but Cpcode on the reply classes. C# names are case-sensitive, so any
        /// mapping by property name has to treat these as different members.
        /// </summary>
        private string _cpCode;
        public string CPcode
        {
            get { return _cpCode; }
            set { _cpCode = value; }
        }

        private string _msgTag2;
        public string MsgTag2
        {
            get { return _msgTag2; }
            set { _msgTag2 = value; }
        }

        private string _fillerCA;
        public string FillerCA
        {
            get { return _fillerCA; }
            set { _fillerCA = value; }
        }

        /// <summary>
        /// AUDCode and BuyOrSell have the same names and string type as the reply properties, so
        /// they map one to one.
        /// </summary>
        private string _audCode;
        public string AUDCode
        {
            get { return _audCode; }
            set { _audCode = value; }
        }

        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        /// <summary>
        /// Named OrdType here but OrderType on the replies. Copying between them has to be written
        /// out, not matched by name.
        /// </summary>
        private string _ordType;
        public string OrdType
        {
            get { return _ordType; }
            set { _ordType = value; }
        }

        private string _fillerA5;
        public string FillerA5
        {
            get { return _fillerA5; }
            set { _fillerA5 = value; }
        }

        /// <summary>
        /// CAClass, MktProtection and Retention are Int16, limited to -32,768 to 32,767. Assigning
        /// an Int32 needs a cast, which wraps on overflow in unchecked code.
        /// </summary>
        private Int16 _caClass;
        public Int16 CAClass
        {
            get { return _caClass; }
            set { _caClass = value; }
        }

        private Int16 _mktProtection;
        public Int16 MktProtection
        {
            get { return _mktProtection; }
            set { _mktProtection = value; }
        }

        private Int16 _retention;
        public Int16 Retention
        {
            get { return _retention; }
            set { _retention = value; }
        }

        private Int16 _fillerA;
        public Int16 FillerA
        {
            get { return _fillerA; }
            set { _fillerA = value; }
        }



        #endregion Properties
    }

    /// <summary>
    /// Declares the same 27 properties, with the same names and types, as EBowOrderReply. The two
    /// classes are unrelated types that merely share EorderBaseReply as a base, so neither converts
    /// to the other. Moving data between them means copying property by property, and a property
    /// added to one does not appear in the other.
    /// </summary>
    public class EOrderReply : EorderBaseReply
    {
        #region Interactive Orders

        #region Properties
        /// <summary>
        /// Named MsgType here, whereas EMarketOrderUMS and EIOCCancelOrderUMS call the same kind of
        /// field MessageType.
        /// </summary>
        private Int32 _msgType;
        public Int32 MsgType
        {
            get { return _msgType; }
            set { _msgType = value; }
        }

        /// <summary>
        /// ReplyCode (Int16) and ReplyTxt (string) are set independently. The class does not derive
        /// the text from the code or check that they agree.
        /// </summary>
        private Int16 _replyCode;
        public Int16 ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private Int16 _fillerA;
        public Int16 FillerA
        {
            get { return _fillerA; }
            set { _fillerA = value; }
        }

        /// <summary>
        /// CancelledQty, PendingQty and TotalTradedQty are not computed from each other. Setting
        /// TotalTradedQty to 30 on a new instance leaves PendingQty at 0 until the caller sets it
        /// too.
        /// </summary>
        private Int32 _cancelledQty;
        public Int32 CancelledQty
        {
            get { return _cancelledQty; }
            set { _cancelledQty = value; }
        }

        /// <summary>
        /// TransactionId is Int64, the same type as TransactionId_ll on ETradeEnhancementUMS.
        /// </summary>
        private Int64 _transactionId;
        public Int64 TransactionId
        {
            get { return _transactionId; }
            set { _transactionId = value; }
        }

        /// <summary>
        /// The timestamp is split into the strings Day through MilliSecond with no parsing, padding
        /// or range check, so "7" and "07" are each kept as given. To build a DateTime, each part
        /// must be parsed, and int.Parse throws on null or non-numeric text.
        /// </summary>
        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        /// <summary>
        /// MilliSecond exists only on the two order-reply classes. ESLTriggerUMS and the
        /// cancelled-order classes stop at Second.
        /// </summary>
        private string _milliSecond;
        public string MilliSecond
        {
            get { return _milliSecond; }
            set { _milliSecond = value; }
        }

        private string _audCode;
        public string AUDCode
        {
            get { return _audCode; }
            set { _audCode = value; }
        }

        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        private string _orderType;
        public string OrderType
        {
            get { return _orderType; }
            set { _orderType = value; }
        }

        private string _fillerB;
        public string FillerB
        {
            get { return _fillerB; }
            set { _fillerB = value; }
        }

        /// <summary>
        /// Free text of any length, null when the sender did not set it.
        /// </summary>
        private string _replyTxt;
        public string ReplyTxt
        {
            get { return _replyTxt; }
            set { _replyTxt = value; }
        }

        private string _fillerC;
        public string FillerC
        {
            get { return _fillerC; }
            set { _fillerC = value; }
        }

        private string _cpcode;
        public string Cpcode
        {
            get { return _cpcode; }
            set { _cpcode = value; }
        }

        private string _msgTag2;
        public string MsgTag2
        {
            get { return _msgTag2; }
            set { _msgTag2 = value; }
        }

        private Int32 _msgTag3;
        public Int32 MsgTag3
        {
            get { return _msgTag3; }
            set { _msgTag3 = value; }
        }

        private Int32 _pendingQty;
        public Int32 PendingQty
        {
            get { return _pendingQty; }
            set { _pendingQty = value; }
        }

        private Int32 _totalTradedQty;
        public Int32 TotalTradedQty
        {
            get { return _totalTradedQty; }
            set { _totalTradedQty = value; }
        }

        private Int16 _fillerB1;
        public Int16 FillerB1
        {
            get { return _fillerB1; }
            set { _fillerB1 = value; }
        }

        private Int16 _fillerB2;
        public Int16 FillerB2
        {
            get { return _fillerB2; }
            set { _fillerB2 = value; }
        }

        /// <summary>
        /// Yield is Int32 while DirtyPrice is Int64. EMarketOrderUMS declares both with the same
        /// types, so they copy across directly.
        /// </summary>
        private Int32 _yield;
        public Int32 Yield
        {
            get { return _yield; }
            set { _yield = value; }
        }

        private Int64 _dirtyPrice;
        public Int64 DirtyPrice
        {
            get { return _dirtyPrice; }
            set { _dirtyPrice = value; }
        }

        #endregion Properties

        #endregion Interactive Orders

    }

    /// <summary>
    /// Its member list mirrors EOrderReply exactly, but it is a separate type. Code that handles
    /// both must branch on the concrete type or copy fields explicitly.
    /// </summary>
    public class EBowOrderReply : EorderBaseReply
    {
        #region Properties
        private Int32 _msgType;
        public Int32 MsgType
        {
            get { return _msgType; }
            set { _msgType = value; }
        }

        private Int16 _replyCode;
        public Int16 ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private Int16 _fillerA;
        public Int16 FillerA
        {
            get { return _fillerA; }
            set { _fillerA = value; }
        }

        private Int32 _cancelledQty;
        public Int32 CancelledQty
        {
            get { return _cancelledQty; }
            set { _cancelledQty = value; }
        }

        private Int64 _transactionId;
        public Int64 TransactionId
        {
            get { return _transactionId; }
            set { _transactionId = value; }
        }

        /// <summary>
        /// Like the EOrderReply timestamp, these are unparsed strings, so the same parsing rules
        /// apply before any date arithmetic.
        /// </summary>
        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        private string _milliSecond;
        public string MilliSecond
        {
            get { return _milliSecond; }
            set { _milliSecond = value; }
        }

        private string _audCode;
        public string AUDCode
        {
            get { return _audCode; }
            set { _audCode = value; }
        }

        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        private string _orderType;
        public string OrderType
        {
            get { return _orderType; }
            set { _orderType = value; }
        }

        private string _fillerB;
        public string FillerB
        {
            get { return _fillerB; }
            set { _fillerB = value; }
        }

        private string _replyTxt;
        public string ReplyTxt
        {
            get { return _replyTxt; }
            set { _replyTxt = value; }
        }

        private string _fillerC;
        public string FillerC
        {
            get { return _fillerC; }
            set { _fillerC = value; }
        }

        private string _cpcode;
        public string Cpcode
        {
            get { return _cpcode; }
            set { _cpcode = value; }
        }

        private string _msgTag2;
        public string MsgTag2
        {
            get { return _msgTag2; }
            set { _msgTag2 = value; }
        }

        private Int32 _msgTag3;
        public Int32 MsgTag3
        {
            get { return _msgTag3; }
            set { _msgTag3 = value; }
        }

        private Int32 _pendingQty;
        public Int32 PendingQty
        {
            get { return _pendingQty; }
            set { _pendingQty = value; }
        }

        private Int32 _totalTradedQty;
        public Int32 TotalTradedQty
        {
            get { return _totalTradedQty; }
            set { _totalTradedQty = value; }
        }

        private Int16 _fillerB1;
        public Int16 FillerB1
        {
            get { return _fillerB1; }
            set { _fillerB1 = value; }
        }

        private Int16 _fillerB2;
        public Int16 FillerB2
        {
            get { return _fillerB2; }
            set { _fillerB2 = value; }
        }

        private Int32 _yield;
        public Int32 Yield
        {
            get { return _yield; }
            set { _yield = value; }
        }

        /// <summary>
        /// Int64, matching DirtyPrice on EOrderReply and EMarketOrderUMS.
        /// </summary>
        private Int64 _dirtyPrice;
        public Int64 DirtyPrice
        {
            get { return _dirtyPrice; }
            set { _dirtyPrice = value; }
        }
        #endregion Properties
    }

    /// <summary>
    /// Holds seven values: the message type, scrip, order id, OrderTag, CnvtdRate, Yield and
    /// DirtyPrice. It carries no quantity, side or timestamp, so those must come from elsewhere if
    /// a consumer needs them.
    /// </summary>
    public class EMarketOrderUMS : EorderBaseReply
    {
        #region Properties
        /// <summary>
        /// Named MessageType, not MsgType, so name-based mapping from the reply classes will not
        /// match it.
        /// </summary>
        private Int32 _messageType;
        public Int32 MessageType
        {
            get { return _messageType; }
            set { _messageType = value; }
        }

        private Int32 _scripCode;
        public Int32 ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }

        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        /// <summary>
        /// Int32, the same as OrderTag on ESLTriggerUMS.
        /// </summary>
        private Int32 _orderTag;
        public Int32 OrderTag
        {
            get { return _orderTag; }
            set { _orderTag = value; }
        }

        /// <summary>
        /// CnvtdRate is the only rate-like field in this class. There is no separate original rate
        /// to compare it against.
        /// </summary>
        private Int32 _cnvtdRate;
        public Int32 CnvtdRate
        {
            get { return _cnvtdRate; }
            set { _cnvtdRate = value; }
        }

        private Int32 _yield;
        public Int32 Yield
        {
            get { return _yield; }
            set { _yield = value; }
        }

        private Int64 _dirtyPrice;
        public Int64 DirtyPrice
        {
            get { return _dirtyPrice; }
            set { _dirtyPrice = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// Besides the type, scrip and order id, it carries only KilledQty and LTId, both Int32.
    /// Nothing in the class relates KilledQty to any earlier order quantity.
    /// </summary>
    public class EIOCCancelOrderUMS : EorderBaseReply
    {
        #region Properties
        private Int32 _messageType;
        public Int32 MessageType
        {
            get { return _messageType; }
            set { _messageType = value; }
        }

        private Int32 _scripCode;
        public Int32 ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }

        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        private Int32 _killedQty;
        public Int32 KilledQty
        {
            get { return _killedQty; }
            set { _killedQty = value; }
        }

        /// <summary>
        /// LTId is stored as an Int32, and this class gives it no further meaning.
        /// </summary>
        private Int32 _ltId;
        public Int32 LTId
        {
            get { return _ltId; }
            set { _ltId = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// Has no MessageType or MsgType property, unlike the other reply and UMS classes. ScripCode,
    /// OrderId, Rate, Qty, RevealQty, BuyOrSell, ClientId, CAClass, Retention and LocationId share
    /// names and types with EOrderRequest. Those values can therefore be assigned straight across
    /// between the two.
    /// </summary>
    public class ESLTriggerUMS : EorderBaseReply
    {
        #region Properties
        private Int32 _scripCode;
        public Int32 ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }

        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        private Int32 _rate;
        public Int32 Rate
        {
            get { return _rate; }
            set { _rate = value; }
        }

        private Int32 _qty;
        public Int32 Qty
        {
            get { return _qty; }
            set { _qty = value; }
        }

        private Int32 _revealQty;
        public Int32 RevealQty
        {
            get { return _revealQty; }
            set { _revealQty = value; }
        }

        private Int32 _orderTag;
        public Int32 OrderTag
        {
            get { return _orderTag; }
            set { _orderTag = value; }
        }

        /// <summary>
        /// Type is a free string, not an enum. Any text, or null, is accepted, and callers must
        /// compare it as text.
        /// </summary>
        private string _type;
        public string Type
        {
            get { return _type; }
            set { _type = value; }
        }

        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        /// <summary>
        /// The timestamp ends at Second with no millisecond part, and all parts are unparsed
        /// strings.
        /// </summary>
        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        private string _clientId;
        public string ClientId
        {
            get { return _clientId; }
            set { _clientId = value; }
        }

        /// <summary>
        /// Custodian is an Int32 with a different name from CustCode on EOrderRequest, so the two
        /// are not matched by name.
        /// </summary>
        private Int32 _custodian;
        public Int32 Custodian
        {
            get { return _custodian; }
            set { _custodian = value; }
        }

        private Int16 _caClass;
        public Int16 CAClass
        {
            get { return _caClass; }
            set { _caClass = value; }
        }

        private Int16 _retention;
        public Int16 Retention
        {
            get { return _retention; }
            set { _retention = value; }
        }

        private Int64 _locationId;
        public Int64 LocationId
        {
            get { return _locationId; }
            set { _locationId = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// Declares the same 21 properties as EBowCancelledOrderUMS. NoOfRecs sits beside single-record
    /// fields (InstrmntCode, Quantity, Reason, OrderId) and there is no list, so the count sizes
    /// nothing and is not checked against anything.
    /// </summary>
    public class ECancelledOrderUMS : EorderBaseReply
    {
        #region Properties
        /// <summary>
        /// Int32 here, whereas ERRMUMS declares its NoOfRecs as Int16.
        /// </summary>
        private Int32 _noOfRecs;
        public Int32 NoOfRecs
        {
            get { return _noOfRecs; }
            set { _noOfRecs = value; }
        }

        private Int32 _instrmntCode;
        public Int32 InstrmntCode
        {
            get { return _instrmntCode; }
            set { _instrmntCode = value; }
        }

        private Int32 _quantity;
        public Int32 Quantity
        {
            get { return _quantity; }
            set { _quantity = value; }
        }

        /// <summary>
        /// Reason is a numeric Int32 code. There is no text counterpart in this class.
        /// </summary>
        private Int32 _reason;
        public Int32 Reason
        {
            get { return _reason; }
            set { _reason = value; }
        }

        /// <summary>
        /// Filler1 to Filler4 are Int32 and default to 0. Filler5 to Filler8 below are strings and
        /// default to null.
        /// </summary>
        private Int32 _filler1;
        public Int32 Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        private Int32 _filler2;
        public Int32 Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }

        private Int32 _filler3;
        public Int32 Filler3
        {
            get { return _filler3; }
            set { _filler3 = value; }
        }

        private Int32 _filler4;
        public Int32 Filler4
        {
            get { return _filler4; }
            set { _filler4 = value; }
        }

        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        /// <summary>
        /// Year, Month and Day are declared in that order here but in Day, Month, Year order on the
        /// reply classes. Access by name is unaffected, but positional code should not assume one
        /// order.
        /// </summary>
        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        private string _filler5;
        public string Filler5
        {
            get { return _filler5; }
            set { _filler5 = value; }
        }

        private string _filler6;
        public string Filler6
        {
            get { return _filler6; }
            set { _filler6 = value; }
        }

        private string _filler7;
        public string Filler7
        {
            get { return _filler7; }
            set { _filler7 = value; }
        }

        private string _filler8;
        public string Filler8
        {
            get { return _filler8; }
            set { _filler8 = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// A separate type with the same members as ECancelledOrderUMS. Values move between the two
    /// only by explicit copying.
    /// </summary>
    public class EBowCancelledOrderUMS : EorderBaseReply
    {
        #region Properties
        private Int32 _noOfRecs;
        public Int32 NoOfRecs
        {
            get { return _noOfRecs; }
            set { _noOfRecs = value; }
        }

        private Int32 _instrmntCode;
        public Int32 InstrmntCode
        {
            get { return _instrmntCode; }
            set { _instrmntCode = value; }
        }

        private Int32 _quantity;
        public Int32 Quantity
        {
            get { return _quantity; }
            set { _quantity = value; }
        }

        private Int32 _reason;
        public Int32 Reason
        {
            get { return _reason; }
            set { _reason = value; }
        }

        private Int32 _filler1;
        public Int32 Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        private Int32 _filler2;
        public Int32 Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }

        private Int32 _filler3;
        public Int32 Filler3
        {
            get { return _filler3; }
            set { _filler3 = value; }
        }

        private Int32 _filler4;
        public Int32 Filler4
        {
            get { return _filler4; }
            set { _filler4 = value; }
        }

        private Int64 _orderId;
        public Int64 OrderId
        {
            get { return _orderId; }
            set { _orderId = value; }
        }

        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        private string _filler5;
        public string Filler5
        {
            get { return _filler5; }
            set { _filler5 = value; }
        }

        private string _filler6;
        public string Filler6
        {
            get { return _filler6; }
            set { _filler6 = value; }
        }

        private string _filler7;
        public string Filler7
        {
            get { return _filler7; }
            set { _filler7 = value; }
        }

        private string _filler8;
        public string Filler8
        {
            get { return _filler8; }
            set { _filler8 = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// The count NoOFNotAffectedOrders and the list lstNoOFNotAffectedOrdersUMSGrp are separate
    /// properties that the class never keeps in step. Setting the count to 3 leaves the list null
    /// on a new instance. A loop from 0 to the count then throws NullReferenceException, or
    /// ArgumentOutOfRangeException if the list holds fewer than 3 items.
    /// </summary>
    public class EMassCancelUMS : EorderBaseReply
    {
        #region Properties
        /// <summary>
        /// LastFragment is a string, not a bool. Whatever marks the last fragment has to be
        /// compared as text.
        /// </summary>
        private string _lastFragment;
        public string LastFragment
        {
            get { return _lastFragment; }
            set { _lastFragment = value; }
        }

        private string _massActionReason;
        public string MassActionReason
        {
            get { return _massActionReason; }
            set { _massActionReason = value; }
        }

        /// <summary>
        /// The report id is a string while SecurityID is Int64 and MarketSegmentID is Int32. Each
        /// is stored without conversion.
        /// </summary>
        private string _massActionReportID;
        public string MassActionReportID
        {
            get { return _massActionReportID; }
            set { _massActionReportID = value; }
        }

        private string _pad2;
        public string Pad2
        {
            get { return _pad2; }
            set { _pad2 = value; }
        }

        private Int64 _securityID;
        public Int64 SecurityID
        {
            get { return _securityID; }
            set { _securityID = value; }
        }

        private Int32 _marketSegmentID;
        public Int32 MarketSegmentID
        {
            get { return _marketSegmentID; }
            set { _marketSegmentID = value; }
        }

        private Int32 _fillerl1;
        public Int32 Fillerl1
        {
            get { return _fillerl1; }
            set { _fillerl1 = value; }
        }

        private Int32 _fillerl2;
        public Int32 Fillerl2
        {
            get { return _fillerl2; }
            set { _fillerl2 = value; }
        }

        private Int32 _fillerl3;
        public Int32 Fillerl3
        {
            get { return _fillerl3; }
            set { _fillerl3 = value; }
        }

        /// <summary>
        /// PartitionID is Int16, like PartitionId_s on ETradeEnhancementUMS. NoOFNotAffectedOrders
        /// is also Int16, so it cannot exceed 32,767.
        /// </summary>
        private Int16 _partitionID;
        public Int16 PartitionID
        {
            get { return _partitionID; }
            set { _partitionID = value; }
        }

        private Int16 _noOFNotAffectedOrders;
        public Int16 NoOFNotAffectedOrders
        {
            get { return _noOFNotAffectedOrders; }
            set { _noOFNotAffectedOrders = value; }
        }

        /// <summary>
        /// The list is List&lt;object&gt; and stays null until assigned, so nothing restricts its
        /// elements to ENoOFNotAffectedOrdersUMSGrp. A hard cast on an element of another type
        /// throws InvalidCastException, while "as" returns null.
        /// </summary>
        private List<object> _lstNoOFNotAffectedOrdersUMSGrp;
        public List<object> lstNoOFNotAffectedOrdersUMSGrp
        {
            get { return _lstNoOFNotAffectedOrdersUMSGrp; }
            set { _lstNoOFNotAffectedOrdersUMSGrp = value; }
        }

        #endregion Properties
    }

    /// <summary>
    /// Has no base class and holds two Int64 ids. Instances are plain values that can be placed in
    /// the untyped lists above.
    /// </summary>
    public class ENoOFNotAffectedOrdersUMSGrp
    {
        #region Properties
        private Int64 _notAffectedOrderID;
        public Int64 NotAffectedOrderID
        {
            get { return _notAffectedOrderID; }
            set { _notAffectedOrderID = value; }
        }

        private Int64 _notAffOrigClOrdID;
        public Int64 NotAffOrigClOrdID
        {
            get { return _notAffOrigClOrdID; }
            set { _notAffOrigClOrdID = value; }
        }
        #endregion Properties
    }

    /// <summary>
    /// NoOfRecs is Int16 here, so the count tops out at 32,767. Like EMassCancelUMS, the count and
    /// lstRRMDetailUMSGrp are independent, and setting one does not create or resize the other.
    /// </summary>
    public class ERRMUMS : EorderBaseReply
    {
        #region Properties
        private Int16 _noOfRecs;
        public Int16 NoOfRecs
        {
            get { return _noOfRecs; }
            set { _noOfRecs = value; }
        }

        /// <summary>
        /// Int16 that is stored and returned as given. Nothing in this class reads it.
        /// </summary>
        private Int16 _dummy;
        public Int16 Dummy
        {
            get { return _dummy; }
            set { _dummy = value; }
        }

        /// <summary>
        /// List&lt;object&gt; that is null until a caller assigns one. Readers must check for null
        /// and cast each element to whatever type the producer stored.
        /// </summary>
        private List<object> _lstRRMDetailUMSGrp;
        public List<object> lstRRMDetailUMSGrp
        {
            get { return _lstRRMDetailUMSGrp; }
            set { _lstRRMDetailUMSGrp = value; }
        }
        #endregion Properties
    }
}
