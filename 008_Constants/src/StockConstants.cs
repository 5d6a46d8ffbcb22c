using System;

namespace Constants
{
    /// <summary>
    /// Holds exchange message codes, side, segment and exchange ids, formats and limits.
    /// </summary>
    public class StockConstants
    {
        /// <summary>
        /// HEADERLENGTH is a key name to look up in the properties file. COLUMNSEPARATOR and
        /// RECORDSEPARATOR are the separators themselves: the parts split and join messages with them.
        /// </summary>
        public static String HEADERDETAILSFILE = "headerfields.properties";
        public static String HEADERLENGTH = "headerlength";
        public static String COLUMNSEPARATOR = "|";
        public static String RECORDSEPARATOR = "~";
        public static String MULTIBROKERINSTALLATION = "multibroker";
        public static Int32 MAXIMUMNUMBEROFINVALIDLOGINS = 3;
        public static Int32 MAXIMUMNUMBEROFSUBUSERS = 20;

        /// <summary>
        /// BUY and SELL reuse the numbers 1 and 2 that also serve as EQUITY and DERIVATIVE and as
        /// ZALVITRO and NSE. A bare int does not tell which set it belongs to.
        /// </summary>
        public static Int32 BUY = 1;
        public static Int32 SELL = 2;
        public static Int32 EQUITY = 1;
        public static Int32 DERIVATIVE = 2;
        public static Int32 ZALVITRO = 1;
        public static Int32 NSE = 2;

        /// <summary>
        /// These are pattern texts. Written in lowercase, "mm" is minutes in .NET format strings,
        /// not months, so the output needs checking before they are used as patterns.
        /// </summary>
        public static String EXPIRY_DATE_FORMAT = "ddmmmyy";
        public static String DEFAULT_DATE_FORMAT = "dd-mmm-yy";
        public static String DEFAULT_TIME_FORMAT = "hh:mm";
        /// <summary>
        /// Expiry dates are given as seconds from a base point. Add this many seconds to reach Unix
        /// epoch seconds.
        /// </summary>
        public static Int64 EXPIRY_DATE_OFFSET = 315532800L;

        /// <summary>
        /// These codes are compared against the transaction codes of incoming and outgoing
        /// messages. Each value must match the exchange's code for that message.
        /// </summary>
        public static Int32 ORDER_MIRAGE = 1999;
        public static Int32 ORDER_ENTRY_REQUEST = 2000;
        public static Int32 ORDER_ENTRY_REJECTION = 2231;
        public static Int32 ORDER_ENTRY_CONFIRMATION = 2073;
        public static Int32 ORDER_PRICE_CONFIRMATION = 2012;
        public static Int32 ORDER_MODIFICATION_REQUEST = 2040;
        public static Int32 ORDER_MODIFICATION_REJECTION = 2042;
        public static Int32 ORDER_MODIFICATION_CONFIRMATION = 2074;
        public static Int32 ORDER_CANCELLATION_REQUEST = 2070;
        public static Int32 ORDER_CANCELLATION_REJECTION = 2072;
        public static Int32 ORDER_CANCELLATION_CONFIRMATION = 2075;

        //Spread Orders Central Exchange OrderType Responses to T7 WS
        public static Int32 SPREAD_ORDER_ENTRY_REQUEST = 2101;
        /// <summary>
        /// Request, rejection and confirmation share one code within each spread and two-legged
        /// group. A handler cannot tell them apart by code alone.
        /// </summary>
        public static Int32 SPREAD_ORDER_ENTRY_REJECTION = 2101;
        public static Int32 SPREAD_ORDER_ENTRY_CONFIRMATION = 2101;
        public static Int32 SPREAD_ORDER_MODIFICATION_REQUEST = 2118;
        public static Int32 SPREAD_ORDER_MODIFICATION_REJECTION = 2118;
        public static Int32 SPREAD_ORDER_MODIFICATION_CONFIRMATION = 2118;
        //Two Legged Orders Central Exchange OrderType Responses to T7 WS
        public static Int32 TWO_LEGGED_ORDER_ENTRY_REQUEST = 2102;
        public static Int32 TWO_LEGGED_ORDER_ENTRY_REJECTION = 2102;
        public static Int32 TWO_LEGGED_ORDER_ENTRY_CONFIRMATION = 2102;

        public static Int32 SENT_TO_FREEZE = 2170;
        /// <summary>
        /// TRADE_CONFIRMATION and MBP_BROADCAST are both 2222. A switch on the code cannot have a
        /// case for each.
        /// </summary>
        public static Int32 TRADE_CONFIRMATION = 2222;
        public static Int32 TRADE_MODIFICATION_REQUEST = 5445;
        public static Int32 TRADE_MODIFICATION_CONFIRMATION = 2287;
        public static Int32 TRADE_INTRADAY_TO_DELIVERY = 104;

        public static Int32 ON_STOP_NOTIFICATION = 2212;
        public static Int32 MBP_BROADCAST = 2222;
        public static Int32 USER_ALERT_MESSAGE = 63;
        public static Int32 SYSTEM_ERROR = 9999;

        public static Int32 EXERCISE_ORDER_ENTRY = 4000;
        public static Int32 EXERCISE_ORDER_ACKNOWLEDGE = 4001;
        public static Int32 EXERCISE_ORDER_CONFIRMATION = 4002;
        public static Int32 EXERCISE_MODIFICATION_REQUEST = 4005;
        public static Int32 EXERCISE_MODIFICATION_CONFIRMATION = 4007;
        public static Int32 EXERCISE_CANCELLATION_REQUEST = 4008;
        public static Int32 EXERCISE_CANCELLATION_CONFIRMATION = 4010;


        /// <summary>
        /// This is the largest unsigned 16-bit value and is kept apart from SYSTEM_ERROR (9999).
        /// </summary>
        public static Int32 SYSTEM_ERROR_MESSAGE_NO = 65535;


        /// <summary>
        /// Parameter names for the ZALRORO summary requests. The delta form reads deltaBatchSize.
        /// </summary>
        public static String PARAMDELTABATCHSIZE = "deltaBatchSize";
        public static String PARAMLDBTABLEID = "tableId";

        public static String URL_GET_ZALRORO_SUMMARY = "getZALROROSummary";
        public static String URL_GET_DELTA_ZALRORO_SUMMARY = "getDeltaZALROROSummary";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String ALL = "ALL";
        public static String AND_SEPARATOR = " AND ";
        public static String BRACKET_CLOSE = ")";
        public static String BRACKET_OPEN = "(";
        public static String COMMAND_GET_ORDERS = "COMMAND_GET_ORDERS";
        public static String CONST_SELECT = "CONST_SELECT";
        public static String EMPTYSTRING = "";
        public static String EQUAL = " = ";
        public static String EQUALS = "=";
        public static String EXPIRY_DATE = "EXPIRY_DATE";
        public static String FLD_TOTAL_PENDING_QTY = "FLD_TOTAL_PENDING_QTY";
        public static String FLD_TOTAL_TRADED_QTY_IN_ORDERBOOK = "FLD_TOTAL_TRADED_QTY_IN_ORDERBOOK";
        public static String FLD_VALUE = "FLD_VALUE";
        public static String FORWARD_SLASH = "/";
        public static String GREATER_THAN = ">";
        public static String LESS_THAN_ZERO = "<0";
        public static String LIKE = " LIKE ";
        public static String LOGICAL_AND = " AND ";
        public static String LOGICAL_OR = " OR ";
        public static String MK_ALL = "ALL";
        public static String NEGATION_OPERATOR = "NOT ";
        public static String NOT_EQUALS = "<>";
        public static String NULL_STRING = "";
        public static String OR_SEPARATOR = " OR ";
        public static String PATH_SEPARATOR = "\\";
        public static String PERCENTAGE = "%";
        public static String SEMI_COLON = ";";
        public static String SINGLE_DELETE = "SINGLE_DELETE";
        public static String SINGLE_QUOTE = "'";
        public static String STIRNG_QUOTE = "\"";
        public static String STRING_BARROW = "->";
        public static String STR_BOOKTYPEUDF = "STR_BOOKTYPEUDF";
        public static String WILDCHAR_QUERY = "%";
        public static String ZERO = "0";
        public static String savedOrderStatus = "savedOrderStatus";

        /// <summary>The SQL text of a missing value in the queries the screens build.</summary>
        public class UtilString
        {
            public static String NULLSTRING = "NULL";
        }
    }
}
