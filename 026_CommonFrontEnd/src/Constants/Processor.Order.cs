/*
 * Holds order-processing texts, segment codes and message templates in static classes, plus three
 * enums with one member each, all at value 0. Many FrontEndKeys and MemberQueryConstants values,
 * and UMS_ORDER_DICTIONARY_KEY, are composite format strings: string.Format replaces {0}, {1} and
 * so on with its arguments in index order. Supplying fewer arguments than the highest index plus
 * one throws FormatException, while surplus arguments are ignored, so each call must pass at least
 * as many values as its template numbers. Member names are a poor guide to values here; for
 * example YES holds Yes and circuitbreakerhalt a spaced phrase.
 */
namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Texts and keys of ReturnOrderUMS.
    /// </summary>
    public static class BroadCastMessages
    {
        /// <summary>
        /// An int code, 1, in a class of its own; the same number is used by other classes'
        /// constants, such as Bow_ExchangeNamewithID.NSE, so compare it only against values of this
        /// class.
        /// </summary>
        public const int BC_ONLINE_RETURN_ORDER = 1;
    }

    /// <summary>
    /// Texts and keys of MassCancelUMS, CancelledOrder.
    /// </summary>
    public static class ConstantString
    {
        public const string OrderReturned = "Order returned";
        public const string tradingstatussetaslocked = "Tradingstatus set as locked";
        public const string securityindwnldmode = "Security in dwnld mode";
        public const string cpsorderexpired = "cpsorderexpired";
        public const string circuitbreakerhalt = "Circuit breaker h alt";
        public const string reasoncodenotavialaible = "Reasoncode not a via la ible";
        public const string Order = "Order";
        public const string Stoporder = "Stoporder";
        public const string disclosedvolumeexhausted = "disclosedvolumeexhausted";
        /// <summary>
        /// YES holds Yes in mixed case, so comparing it ordinally with the text YES fails.
        /// </summary>
        public const string YES = "Yes";
        public const string NA = "NA";
        public const string OrderMassCancelled = "Order mass cancelled";
        public const string userrequested = "userrequested";
        public const string orderexpired = "orderexpired";
        public const string rrmcancelled = "rrmcancelled";
        public const string adminrequested = "adminrequested";
        public const string mktmakersquoteout = "Mkt makers quote out";
        public const string issuerdebarred = "Issuer de bar red";
        public const string marketstatus = "marketstatus";
        public const string rmpfreetradelimitbreached = "Rm p free trade li mi tb reached";
        public const string addorderrejected = "addorderrejected";
        public const string ordernotaffected = "Order not affected";
    }

    /// <summary>
    /// The ErrorSeverity values that MemberQuery uses.
    /// </summary>
    public enum ErrorSeverity
    {
        /// <summary>
        /// Critical is 0, the value of an unset ErrorSeverity, so a default-initialized field
        /// already reads as Critical.
        /// </summary>
        Critical
    }

    /// <summary>
    /// Constants of PositionLimitNotification.
    /// </summary>
    public static class FrontEndKeys
    {
        /// <summary>
        /// CALL and PUT are full words while CE and CA are two-letter codes, so a test against CALL
        /// does not accept CE.
        /// </summary>
        public const string CALL = "CALL";
        public const string CE = "CE";
        public const string CA = "CA";
        public const string PUT = "PUT";
        public const string EQT = "EQT";
        public const string FNO = "FNO";
        public const string CUR = "CUR";
        public const string CDX = "CDX";
        public const string IRD = "IRD";
        public const string COM = "COM";
        public const string EGR = "EGR";
        /// <summary>
        /// string.Format(BUY_AVG_FORMAT, 100, 5) gives BUY AVG format 100 5; the two placeholders
        /// are filled in order and separated by one space.
        /// </summary>
        public const string BUY_AVG_FORMAT = "BUY AVG format {0} {1}";
        public const string OPTION_BBA_MESSAGE = "Option BBA {0}";
        public const string SELL_AVG_FORMAT = "SELL AVG format {0} {1}";
        public const string OPTION_BSA_MESSAGE = "Option BSA {0}";
        public const string BUYAVGMSG = "Buy avg {0}";
        public const string SELLAVGMSG = "Sell avg {0}";
        public const string BUY_CROSS = "BUY_CROSS";
        public const string PURCHASEMSG = "Purchase";
        public const string SELL_OPEN = "SELL_OPEN";
        public const string SALEMSG = "Sale";
        public const string NET_POSITION_LIMIT = "NET position limit";
        public const string NET_QTY_LIMIT = "Net qty limit";
        public const string VOLUME_LIMIT = "Volume limit";
        /// <summary>
        /// Takes three arguments; string.Format with only two throws FormatException because {2}
        /// has nothing to bind.
        /// </summary>
        public const string POSITION_LIMIT_BSECO = "Position limit bseco {0} {1} {2}";
        public const string POSITION_LIMIT_ZALVITRO_EXCEED_MESSAGE = "Position limit zalvitro exceed {0} {1}";
        public const string CONTACT_EXCHANGE = "CONTACT_EXCHANGE";
        public const string POSITION_LIMIT_EXCEED_MESSAGE = "Position limit exceed {0} {1}";
        public const string POSITION_LIMIT_ALERT_BSECO = "Position limit alert bseco {0} {1} {2}";
        public const string POSITION_LIMIT_ALERT_MW = "Position limit alert MW {0} {1}";
        public const string POSITION_LIMIT_RECTIFY_MESSAGE = "Position limit rect if y {0} {1} {2}";
        public const string POSITION_LIMIT_RECTIFY_MESSAGE_MEMBER = "Position limit rect if y member {0} {1} {2}";
        public const string POSITION_LIMIT_ALERT_MEMBERLEVEL = "Position limit alert member level {0} {1}";
        public const string POSITION_LIMIT_MEMBERLEVEL_EXCEED_MESSAGE = "Position limit member level exceed {0}";
        public const string CONTACT_EXCHANGE_MEMBERLEVEL = "Contact exchange member level";
        public const string POSITION_ALERT_MESSAGE_MEMBERLEVEL = "Position alert member level {0} {1}";
        public const string TRADING_ON_HOLD = "TRADING_ON_HOLD";
        public const string L1_MW_POSITION_LIMIT_MSGTYPE4 = "L1 MW position limit msgtype 4 {0} {1}";
        public const string TRADING_ON_HOLD_MSGTYPE4 = "Trading ON HOLD msgtype 4";
        public const string L1_POSITION_ALERT_MSGTYPE4_MESSAGE = "L1 position alert msgtype 4 {0} {1}";
        public const string L1_MW_REACH_MSG_WTHOUT_CLI = "L1 MW reach wth out CLI {0}";
        public const string EQTLIMIT_MESSAGE = "Eqt limit {0}";
        /// <summary>
        /// The widest template here, six placeholders from {0} to {5}; a call must pass six values,
        /// and one passing five throws FormatException.
        /// </summary>
        public const string CDSLIMIT_MESSAGE = "Cds limit {0} {1} {2} {3} {4} {5}";
        public const string FNOLIMIT_MESSAGE = "Fno limit {0}";
        public const string IRDLIMIT_MESSAGE = "Ird limit {0}";
        public const string COMMON_ALERT_BSECO = "Common alert bseco";
        public const string COMMON_ALERT_EGROUP = "Common alert egr oup";
        public const string COMMON_ALERT = "Common alert";
        public const string RAM_MSG_CSV = "Ram csv";
        public const string FOR_RAM_MSG = "For ram";
        public const string NUMBER_OFFER_LIMIT = "Number offer limit";
        public const string DISCLAIMER_NEW = "Disclaimer NEW";
        public const string POSITION_LIMIT = "Position limit";
        public const string CASH_POSITION_LIMIT = "CASH position limit";
        public const string FNO_POSITION_LIMIT = "FNO position limit";
        public const string CDS_POSITION_LIMIT = "CDS position limit";
        public const string COM_POSITION_LIMIT = "COM position limit";
        public const string EGR_POSITION_LIMIT = "EGR position limit";
        public const string MEMBER_POSITION_LIMIT = "Member position limit";
        public const string EN_US = "En us {0}";
    }

    /// <summary>
    /// The LogType values that MemberQuery uses.
    /// </summary>
    public enum LogType
    {
        ApplicationLog
    }

    /// <summary>
    /// Constants of MemberQuery.
    /// </summary>
    public static class MemberQueryConstants
    {
        /// <summary>
        /// Three placeholders separated by spaces: arguments a, b and c give Time key placement a b
        /// c.
        /// </summary>
        public const string TimeKeyPlacement = "Time key placement {0} {1} {2}";
        public const string FieldNulled = "FieldNulled";
        /// <summary>
        /// A char, unlike the string members, so it compares with == against a single character;
        /// its value is C.
        /// </summary>
        public const char CharValueY = 'C';
        public const string ContractDescriptor = "ContractDescriptor";
        public const string ClickAdd = "Click add";
        public const string ClickAdd2 = "Click add2";
        public const string ClickGrabOrder = "Click grab order";
        public const string ClickGrabHeader = "Click grab header";
    }

    /// <summary>
    /// Texts and keys of MemberQuery.
    /// </summary>
    public static class ResourceConstants
    {
        public const string OPEN_PAGE_TITLE = "Open page title";
    }

    /// <summary>
    /// Constants of ReturnOrderUMS.
    /// </summary>
    public static class StaticConstants
    {
        public const string INFORMATION = "INFORMATION";
        public const string CONST_IO_ERROR = "Io error";
        /// <summary>
        /// string.Format with (12, 3) gives UMS order dictionary KEY 12 3 and with (1, 23) gives
        /// UMS order dictionary KEY 1 23; the space between placeholders keeps these pairs as
        /// distinct keys, unless an argument itself contains a space.
        /// </summary>
        public const string UMS_ORDER_DICTIONARY_KEY = "UMS order dictionary KEY {0} {1}";
    }

    /// <summary>
    /// The TradingSessionTypes values that MemberQuery uses.
    /// </summary>
    public enum TradingSessionTypes
    {
        /// <summary>
        /// Close is 0, so an unset TradingSessionTypes already equals Close.
        /// </summary>
        Close
    }
}
