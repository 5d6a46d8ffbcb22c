/*
 * Gathers the separators, number and date formats, field and request names, texts and enums that
 * the market watch, order entry and related screens share, grouped into small static classes by
 * screen or purpose. Most members are compile-time constants. OrderEntry alone holds state, in
 * static fields that every order entry screen reads and writes, so a value set by one screen is
 * what the next one sees. Several texts repeat across classes, such as "^" in General and
 * ScripKey, so keys built with either agree.
 */
using System;

namespace Constants
{
    /// <summary>
    /// The constants the market watch and order entry screens read as Constants.X: separators,
    /// formats and texts.
    /// </summary>
    public static partial class General
    {
        /// <summary>
        /// This is the same "^" as ScripKey.FS, and the separator ClientHandler splits a scrip
        /// entry on, as in "scripcode^exchange^market^token".
        /// </summary>
        public const String keySeperator = "^";
        /// <summary>
        /// ClientHandler splits each request line on this character into the type, user, login key
        /// and the rest.
        /// </summary>
        public const String RequestParameterValueSeparator = "|";
        public const String NUMBER_DECIMALSEPARATOR = ".";
        /// <summary>
        /// This is a custom numeric format for ToString: 3.14159 gives "3.1416", and 2 gives
        /// "2.0000".
        /// </summary>
        public const String FOURDECIMALFORMAT = "0.0000";
        public const String DEFAULT_DOUBLE_VALUE = "0.00";
        public const String NewLineString = "\r\n";
        public const String VIEW_ALL = "VIEW_ALL";
        public const String FIELD_NAME = "NAME";
        public const String FIELD_EXCHANGE = "EXCHANGE";
        public const String CASH = "CASH";
        public const String WORKSPACE = "WORKSPACE";
        public const String GENERAL_EQ = "EQ";
        public const String ACTION_CODE_BID = "BID";
        public const String SCRIP_ALREADY_SELECTED1 = "SCRIP_ALREADY_SELECTED1";
        public const String SCRIP_ALREADY_SELECTED2 = "SCRIP_ALREADY_SELECTED2";
        public const String SCRIP_ALREADY_SELECTED3 = "SCRIP_ALREADY_SELECTED3";
        public const String ADD_ITEM_MSG_NAME = "ADD_ITEM_MSG_NAME";
        public const String ERR_FETCH_CPCODES = "ERR_FETCH_CPCODES";
    }

    /// <summary>Separators of scrip keys: FS between a key's token, exchange and market, RS between keys.</summary>
    public static class ScripKey
    {
        /// <summary>
        /// Key parts are joined with FS and keys with RS, so two keys give "a^b^c~d^e^f", which
        /// ClientHandler splits on '~' and then on '^'.
        /// </summary>
        public const String FS = "^";
        public const String RS = "~";
    }

    /// <summary>Texts and separators of the multi-leg market watch's messages.</summary>
    public static class Constants
    {
        /// <summary>
        /// Inside namespace Constants, the name Constants.X finds this class before the namespace,
        /// so code there reaches General only by its own name. Code outside the namespace, such as
        /// StringConstants, reaches the namespace.
        /// </summary>
        public const String DELIMITER3 = "|";
        public const String EmptyString = "";
        public const String ZERO = "0";
    }

    public static class Values
    {
        // The DP transfer window: its name and title, the address of the depository's page on
        // the application server, and the setting that opens it in the system's browser.
        public const String frmDPTransfer_Name = "frmDPTransfer";
        public const String frmDPTransfer_Text = "DP Transfer";
        public const String frmDPTransfer_ctlWebBrowser_OcxState = "ctlWebBrowser.OcxState";
        public const String Setting_Key_IsReportInExternalBrowser = "IsReportInExternalBrowser";
        public const String LinkHttp = "http://";
        public const String LinkHttps = "https://";
        public const String LinkCustom = "/";

        public static class Flags
        {
            public const String CURRENCY_ACTIVATED = "CURRENCY_ACTIVATED";
            public const String DERIVATIVE_ACTIVATED = "DERIVATIVE_ACTIVATED";
        }

        public static class stringConstantString
        {
            public const String DashCharacter = "-";
            public const String FullStopCharacter = ".";
            public const String PercentageBlank = "% ";
            public const String OneHundredEightyFive = "185";
            public const String OneHundredEightySeven = "187";
            public const String TwoHundredThirtyNine = "239";
            public const String TwoHundredAndSixtyTwo = "262";
            public const String TwoHundredEightyFour = "284";
            public const String FourHundredThirtyNine = "439";
            public const String FiveHundredFortyTwo = "542";
            public const String ThreeThousandThree = "3003";
            public const String ThreeThousandFiftyTwo = "3052";
            public const String ThreeThousandSixtyNine = "3069";
        }
    }

    public static class Miscellaneous
    {
        public const String EMPTY_STRING = "";
        public const String SEARCH_ = "SEARCH_";
    }

    public static class Others
    {
        public const String EMPTY = "";
        public const String Trades = "Trades";
    }

    /// <summary>String.Format patterns of prices.</summary>
    public static partial class Formatting
    {
        /// <summary>
        /// With String.Format, 12.3456789 gives "12.3457". This pattern and the _4D one are the
        /// same text, so both print four decimals.
        /// </summary>
        public const String DECIMAL_FORMAT_CURRENCY = "{0:0.0000}";
        public const String DECIMAL_FORMAT_CURRENCY_4D = "{0:0.0000}";
        /// <summary>
        /// With this pattern 12.3 gives "12.30"; the _ZERO pattern keeps no decimals, so 12.46
        /// gives "12".
        /// </summary>
        public const String DECIMAL_FORMAT_REPORT = "{0:0.00}";
        public const String DECIMAL_FORMAT_REPORT_ZERO = "{0:0}";
    }

    public static class Helper
    {
        public const String BUY_SELL_CASH_CONT = "BUY_SELL_CASH_CONT";
        public const String BUY_SELL_CASH_GET_PRICE = "BUY_SELL_CASH_GET_PRICE";
        /// <summary>
        /// This is the decimal point followed by the request separator, that is DotDelimeter then
        /// General.RequestParameterValueSeparator.
        /// </summary>
        public const String DotBar = ".|";
        public const String DotDelimeter = ".";
        /// <summary>
        /// This is the same "OPEN" request type that ClientHandler reads as a market watch
        /// subscription.
        /// </summary>
        public const String FEED_SUBSCRIBE = "OPEN";
        public const String FEED_UNSUBSCRIBE = "CLOSE";
    }

    /// <summary>Field names of the early recall and return orders of securities lending.</summary>
    public static class EarlyRecall
    {
        public const String BackOfficeId = "BackOfficeId";
        public const String CallPut = "CallPut";
        public const String Deliver = "Deliver";
        public const String Receive = "Receive";
        public const String UserId = "UserId";
    }

    /// <summary>Field names of the server's request and response messages.</summary>
    public static class Field
    {
        public const String FIELD_MSGCODE = "MSGCODE";
        public const String FIELD_MSGID = "MSGID";
        public const String FIELD_REQ_ID = "REQ_ID";
        public const String FIELD_RESPONSE_CODE = "RESPONSE_CODE";
    }

    public static class MostActiveByValueBean
    {
        /// <summary>
        /// The servlet paths start with '/', and both most-active beans use the same exchange and
        /// market field names, so one request builder fits either.
        /// </summary>
        public const String SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE = "/List-MostActiveByValue";
        public const String f_ExId = "ExId";
        public const String f_Market = "Market";
    }

    public static class MostActiveByVolumeBean
    {
        public const String SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME = "/List-MostActiveByVolume";
        public const String f_ExId = "ExId";
        public const String f_Market = "Market";
    }

    public static class STRATEGY_STATUS
    {
        public const String KILLED = "KILLED";
        public const String MODIFIED = "MODIFIED";
        public const String SUSPENDED = "SUSPENDED";
    }

    /// <summary>How an order message is to be taken: a new order, a change, or a shadow of one.</summary>
    public enum OrderMode
    {
        /// <summary>
        /// The members start at 1, so default(OrderMode), which is 0, names none of them; the same
        /// holds for TerminalMode and OrderEntryModes.
        /// </summary>
        NEW_ = 1,
        AMEND = 2,
        SHADOW = 3
    }

    public enum TerminalMode
    {
        ModeNew = 1,
        ModeEdit = 2
    }

    public enum OrderEntryModes
    {
        NewOrder = 1,
        ModifyOrder = 2
    }

    public static class DropDownContract
    {
        public const String AllOrNone = "AON";
        public const String HeldInPool = "HIP";
    }

    public static class Exceptional
    {
        /// <summary>
        /// MMM prints the current culture's abbreviated month name, and HH prints the hour on a
        /// 24-hour clock.
        /// </summary>
        public const String dateTimeFormat = "dd-MMM-yyyy HH:mm:ss";
    }

    public static class UserControlType
    {
        public const String ComboBoxType = "ComboBox";
    }

    public static class DisplayMember
    {
        public const String value = "Text";
    }

    public static class ValueMember
    {
        public const String value = "Value";
    }

    public static class MarketwatchConstants_DeleteScripsOnScroll
    {
        public const String URL_REMOVE_SCRIPS_FROM_MARKET_WATCH = "/RemoveScripsFromMarketWatch";
    }

    /// <summary>The order entry's state shared by its screens: the kind of order being entered and its flags.</summary>
    public static class OrderEntry
    {
        /// <summary>
        /// Inside OrderEntry this nested OrderMode hides the namespace-level OrderMode, so
        /// g_objOrderMode takes Cash, Derivatives or Future, not NEW_, AMEND or SHADOW.
        /// </summary>
        public enum OrderMode
        {
            Cash = 1,
            Derivatives = 2,
            Future = 3
        }

        /// <summary>
        /// This is set to Cash explicitly because the enum starts at 1, and an uninitialised static
        /// would hold 0, which names no mode. Because it is static, a change made by one screen is
        /// seen by all of them.
        /// </summary>
        public static OrderMode g_objOrderMode = OrderMode.Cash;
        public static bool g_isBulkOrderEntryVisible;
        public static bool blnMakePriceQtyZero;
        public static bool m_blnRemoveBackOfficeId;
    }
}
