/*
 * Holds, in one static partial class, the fixed texts and numbers the program shares: reply
 * separators and record positions, exchange, market, segment, order and product ids and names, SQL
 * fragments for the local databases, control type names, empty values, formats, messages, and the
 * broadcast codes of MessageIdentifiers. Nearly every member is const, so the compiler copies its
 * value into each caller, and a changed value reaches a caller only once that caller is rebuilt.
 * The few static fields are read at run time and any code may reassign them. OrdSettingParams is
 * built once by BuildOrdSettingParams during static field initialisation, and OrdSettingParamsCode
 * gives positions in it. Many members share one value, such as the several "|" and "~" separators
 * and the many empty strings, so a test against one of them also matches text built with another.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Shared constants of the whole program: server reply layout, exchange, market and segment
    /// ids and names, order, product and validity codes, local database names, control types,
    /// separators and texts. Visual Basic files import it with Imports Constants.General.
    /// </summary>
    public static partial class General
    {
        /// <summary>
        /// Server replies: record positions, status codes and separators. Records are split on "~" and fields on "|"; the status record is row 0 and list data starts at row 5.
        /// </summary>
        public const Int32 BATCH_SIZE = 500;
        /// <summary>
        /// The status field of a successful reply: with "0|OK~..." split on "~" and then on "|",
        /// field 0 of record 0 is "0" and equals this. SUCCESS_FLAG and the basket screen's
        /// RequestSuccess hold the same text, so any of them gives the same result.
        /// </summary>
        public const String CONST_SUCCESS_FLAG = "0";
        /// <summary>
        /// Holds the record separator. DELIMITER_ROW, RECORDSEPARATOR, RECORD_DELIMITER,
        /// RECORD_SEPERATOR, TILDA, PREF_TILDE and TildeSymbol hold the same "~", so splitting
        /// "0|OK~A|B" on any of them gives the two records "0|OK" and "A|B".
        /// </summary>
        public const String DATA_SEPARATOR_NEXT_VALUE = "~";
        /// <summary>
        /// Holds the field separator; DELIMETER_PIPE, DELIMITER_FIELD, ERR_DELIMITER,
        /// FIELDSEPARATOR, FIELD_SEPERATOR, PERM_DELIMETER, PIPE_SEPERATOR, PIPE_SIGN, PREF_PIPE,
        /// CONST_PIPE, BROADCAST_FIELD_SEPARATOR and FIELD_DELIMITER are "|" as well. Splitting
        /// keeps empty fields unless StringSplitOptions.RemoveEmptyEntries is given: "0||0|3" gives
        /// four fields, the second one empty, and without it the later positions would shift.
        /// </summary>
        public const String DELIMETER_BAR = "|";
        public const String DELIMETER_PIPE = "|";
        /// <summary>
        /// A single tab character, one char long, distinct from every space constant below.
        /// </summary>
        public const String DELIMETER_TAB = "\t";
        /// <summary>
        /// DELIMITER_COMMA, VALUES_DELIMITER, COLUMN_SEPARATOR, COMMADELIMITER, COMMA_STRING,
        /// FILE_COLUMN_DELIMITER and SQL_ALERT_VALUES_SEPARATOR all hold ",", and COMMA_CHAR is the
        /// same character as a Char.
        /// </summary>
        public const String DELIMITER_COLON = ":";
        public const String DELIMITER_COMMA = ",";
        public const String DELIMITER_FIELD = "|";
        public const String DELIMITER_ROW = "~";
        /// <summary>
        /// The one-space text; EMPTY_SPACE and SPACE_CHARACTOR are equal to it and SPACE_CHAR is
        /// its Char form, while EMPTY and its kin are "" and are not equal to it.
        /// </summary>
        public const String DELIMITER_SPACE = " ";
        /// <summary>
        /// Each DELIMITER_VAR_ name holds its own name, not a single character, so splitting on one
        /// of them breaks text only where that whole name appears.
        /// </summary>
        public const String DELIMITER_VAR_005 = "DELIMITER_VAR_005";
        public const String DELIMITER_VAR_006 = "DELIMITER_VAR_006";
        public const String DELIMITER_VAR_012 = "DELIMITER_VAR_012";
        public const String DELIMITER_VAR_014 = "DELIMITER_VAR_014";
        public const String DELIMITER_VAR_015 = "DELIMITER_VAR_015";
        public const String DELIMITER_VAR_017 = "DELIMITER_VAR_017";
        public const String DELIMITER_VAR_020 = "DELIMITER_VAR_020";
        public const String DELIMITER_VAR_023 = "DELIMITER_VAR_023";
        public const String DELIMITER_VAR_031 = "DELIMITER_VAR_031";
        public const String DELIMITER_VAR_033 = "DELIMITER_VAR_033";
        public const String DELIMITER_VAR_034 = "DELIMITER_VAR_034";
        public const String DELIMITER_VAR_038 = "DELIMITER_VAR_038";
        public const String DELIMITER_VAR_039 = "DELIMITER_VAR_039";
        public const String DELIMITER_VAR_044 = "DELIMITER_VAR_044";
        public const String DELIMITER_VAR_062 = "DELIMITER_VAR_062";
        public const String DELIMITER_VAR_066 = "DELIMITER_VAR_066";
        /// <summary>
        /// Holds its own name, so it does not equal "" and a test of an empty reply against it is
        /// false for "".
        /// </summary>
        public const String EMPTY_SERVLET_RESULT = "EMPTY_SERVLET_RESULT";
        public const String ERR_DELIMITER = "|";
        /// <summary>
        /// The status text that differs from the success flag "0": a reply whose first field is "1"
        /// fails the success test and matches this instead.
        /// </summary>
        public const String ERR_STRING_CODE = "1";
        /// <summary>
        /// Capitalised as "Fail"; String.Equals and == compare ordinally and case-sensitively by
        /// default, so "FAIL" or "fail" do not match it.
        /// </summary>
        public const String FAIL = "Fail";
        public const String FIELDSEPARATOR = "|";
        public const String FIELD_MARKET = "FIELD_MARKET";
        public const String FIELD_PRODUCTTYPE = "FIELD_PRODUCTTYPE";
        public const String FIELD_SEPERATOR = "|";
        public const String FIELD_TOKEN = "FIELD_TOKEN";
        /// <summary>
        /// An Int32 because .NET timeouts such as HttpWebRequest.Timeout take whole milliseconds;
        /// read that way, 60000 is one minute.
        /// </summary>
        public const Int32 HTTP_TIMEOUT_MIN = 60000;
        // What the order screens' validators (Utilities.UtilityValidateChar) answer for a valid value.
        public const String NOERROR = "VALID";
        /// <summary>
        /// The two-letter "OK", upper case, compared exactly like every other text here.
        /// </summary>
        public const String OK = "OK";
        public const String PERM_DELIMETER = "|";
        public const String PIPE_SEPERATOR = "|";
        public const String PIPE_SIGN = "|";
        public const String PREF_PIPE = "|";
        public const String PREF_TILDE = "~";
        public const String RECORDSEPARATOR = "~";
        public const String RECORD_DELIMITER = "~";
        /// <summary>
        /// Unlike the upper-case tokens around it, this and the other readable phrases in the class
        /// hold words with spaces, so they may be shown to a user as they stand.
        /// </summary>
        public const String RECORD_HEADER_PREFIX = "Record header prefix";
        public const String RECORD_SEPERATOR = "~";
        /// <summary>
        /// A count, not an index: a loop that runs while the attempt number is below 3 starting
        /// from 0 makes three tries.
        /// </summary>
        public const Int32 RETRY_ATTEMPTS = 3;
        /// <summary>
        /// Record positions in a split list reply. The basket screen's BasketListHeader splits on
        /// "~" into "0||0|3" (row 0, status), "Token|Symbol|Weightage" (row 1, the column names
        /// this points at), the types (row 2), widths (row 3) and positions (row 4), so the first
        /// data row a screen appends has index 5, which is ROW_DATA_START.
        /// </summary>
        public const Int32 ROW_COLUMN_NAME = 1;
        public const Int32 ROW_DATA_START = 5;
        public const String SUCCESS_FLAG = "0";
        public const String TILDA = "~";
        /// <summary>
        /// Holds the "^" key separator; SCRIP_DETAILS_KEY_SEPARATOR, DATA_DELIMITER and
        /// NewLineReplacementCharacter hold the same text and KEY_SEPERATOR_CHR is its Char. A
        /// three-part key such as "1234^2^1" splits into "1234", "2" and "1".
        /// </summary>
        public const String TKN_SPLITTER = "^";
        /// <summary>
        /// Readable message text; it is compared or shown as it stands and is not looked up
        /// anywhere in this class.
        /// </summary>
        public const String UI_INVALID_COMMAND = "Ui invalid command";
        public const String VALUES_DELIMITER = ",";

        /// <summary>
        /// Exchanges. An *_VALUE is the exchange id, its position in the exchange list; the plain name is the display text, replaced at login by the names the server sends.
        /// </summary>
        public const String EXCHANGE = "EXCHANGE";
        /// <summary>
        /// The NSE abbreviation is a real text, while EXCHANGE_ABBR_SGX_IND holds its own name, so
        /// only the first can match an exchange name that a reply sends.
        /// </summary>
        public const String EXCHANGE_ABBR_NSE_IND = "NSE";
        public const String EXCHANGE_ABBR_SGX_IND = "EXCHANGE_ABBR_SGX_IND";
        public const String EXCHANGE_ID = "EXCHANGE_ID";
        /// <summary>
        /// A filter fragment with no spaces around "="; joined to an id it gives "ExchangeID=" +
        /// EX_NSE_VALUE = "ExchangeID=2", and MARKET_ID_DB and AND_OP extend this to "ExchangeID=2
        /// AND MarketID=1".
        /// </summary>
        public const String EXCHANGE_ID_DB = "ExchangeID=";
        /// <summary>
        /// Joins an exchange name to a market name with a single hyphen, as in EXCHANGE_NSE + this
        /// + MKT_EQUITY; SEPERATOR, HYPHEN, HYPHENSEPARATOR, CONNECTOR_EX_MK_SEC, SYMBOL_SERIES_SEP
        /// and str_dash hold the same "-".
        /// </summary>
        public const String EXCHANGE_MARKET_SEPERATOR = "-";
        public const String EXCHANGE_NSE = "NSE";
        public const String EXCHANGE_NSE_TEXT = "NSE";
        /// <summary>
        /// Id 0 is the "all" entry at the head of the exchange list, and the exchanges take ids 1
        /// to 8 with no two alike (EX_ZALVITRO_VALUE 1, EX_NSE_VALUE 2 up to EX_BSEINX_VALUE 8);
        /// FILTER_ANY_VALUE, ALL_VALUE_STR and MKT_ALL_VALUE are "0" as well.
        /// </summary>
        public const String EX_ALL = "ALL";
        public const String EX_ALL_VALUE = "0";
        public const String EX_BSEINX = "BSEINX";
        public const String EX_BSEINX_VALUE = "8";
        /// <summary>
        /// The display names that are static rather than const (DGCX, MCX, NCDEX, NMCE, NSE, USE,
        /// ZALVITRO) can be overwritten at run time, and callers read the current value; the const
        /// names (BSEINX, NASDAQ, NSX, OTCEI, ALL) keep their text. A static field cannot serve as
        /// a case label or attribute argument, so switch statements must compare against the const
        /// copies or use if tests.
        /// </summary>
        public static String EX_DGCX = "DGCX";
        public const String EX_DGCX_VALUE = "6";
        public static String EX_MCX = "MCX";
        public const String EX_MCX_VALUE = "5";
        /// <summary>
        /// NASDAQ, NSX and OTCEI have a name here but no *_VALUE id, so they have no position in
        /// the exchange list that these ids describe.
        /// </summary>
        public const String EX_NASDAQ = "NASDAQ";
        public static String EX_NCDEX = "NCDEX";
        public const String EX_NCDEX_VALUE = "3";
        public static String EX_NMCE = "NMCE";
        public const String EX_NMCE_VALUE = "4";
        public static String EX_NSE = "NSE";
        public const String EX_NSE_VALUE = "2";
        public const String EX_NSX = "NSX";
        public const String EX_OTCEI = "OTCEI";
        public static String EX_USE = "USE";
        public const String EX_USE_VALUE = "7";
        public static String EX_ZALVITRO = "ZALVITRO";
        public const String EX_ZALVITRO_VALUE = "1";
        /// <summary>
        /// A const despite its Get prefix; it keeps its text even after EX_ZALVITRO is given a new
        /// name, so the two can differ at run time.
        /// </summary>
        public const String GetExchangeName = "ZALVITRO";
        /// <summary>
        /// These const names hold the fixed texts, so a comparison with NSE tests the text "NSE"
        /// and not whatever EX_NSE holds after it has been replaced.
        /// </summary>
        public const String NSE = "NSE";
        public const String NSE_STRING = "NSE";
        public const String ZALVITRO = "ZALVITRO";
        public const String ZALVITRO_STRING = "ZALVITRO";

        /// <summary>
        /// Markets. An *_VALUE is the market id, its position in the market list.
        /// </summary>
        public const String Equities = "Equities";
        /// <summary>
        /// Mixed-case display words; "Futures" does not equal "FUTURES" (SGT_FUTURES) under the
        /// default ordinal comparison.
        /// </summary>
        public const String Futures = "Futures";
        public const String MARKET_ID = "MARKET_ID";
        /// <summary>
        /// The market half of a filter, built like EXCHANGE_ID_DB: "MarketID=" + MKT_EQUITY_VALUE
        /// gives "MarketID=1".
        /// </summary>
        public const String MARKET_ID_DB = "MarketID=";
        public const String MARKET_SEGMENT_CODE = "MARKET_SEGMENT_CODE";
        /// <summary>
        /// Market ids: 0 for all, then EQUITY 1, DERIVATIVE 2, COMMODITIES 3, CURRENCY 4, EGR 5,
        /// SLB 6, OFS 7, DEBT 8, REPO 9 and ITP 10, with no two alike.
        /// </summary>
        public const String MKT_ALL_VALUE = "0";
        /// <summary>
        /// Holds its own name, as do the other MKT_ entries that have no *_VALUE partner; only the
        /// texts such as "EQUITY" or "CURRENCY" match market names sent in data.
        /// </summary>
        public const String MKT_CASH = "MKT_CASH";
        public const String MKT_COMMODITIES = "COMMODITIES";
        public const String MKT_COMMODITIES_VALUE = "3";
        public const String MKT_CPS = "MKT_CPS";
        public const String MKT_CURRENCY = "CURRENCY";
        public const String MKT_CURRENCY_VALUE = "4";
        public const String MKT_DEBT = "DEBT";
        public const String MKT_DEBT_VALUE = "8";
        public const String MKT_DELIVERY = "MKT_DELIVERY";
        public const String MKT_DERIVATIVE = "DERIVATIVE";
        public const String MKT_DERIVATIVE_VALUE = "2";
        public const String MKT_EGR = "EGR";
        public const String MKT_EGR_VALUE = "5";
        /// <summary>
        /// The empty market text, equal to "" and to every other empty constant in this class.
        /// </summary>
        public const String MKT_EMPTY = "";
        public const String MKT_EQUITY = "EQUITY";
        public const String MKT_EQUITY_DESCRIPTION = "MKT_EQUITY_DESCRIPTION";
        public const String MKT_EQUITY_VALUE = "1";
        public const String MKT_ET_CASH_EOS = "MKT_ET_CASH_EOS";
        public const String MKT_ET_EBRQ = "MKT_ET_EBRQ";
        public const String MKT_ET_EGRQ = "MKT_ET_EGRQ";
        public const String MKT_ET_EOS = "MKT_ET_EOS";
        public const String MKT_FNO_FUTURE = "MKT_FNO_FUTURE";
        public const String MKT_FNO_OPTION = "MKT_FNO_OPTION";
        public const String MKT_ITP = "ITP";
        /// <summary>
        /// The only two-digit market id. Ordinal string sorting puts "10" before "2", so market ids
        /// sort by number only after Int32.Parse.
        /// </summary>
        public const String MKT_ITP_VALUE = "10";
        public const String MKT_LABEL_EQUITY_DERIVATIVES = "MKT_LABEL_EQUITY_DERIVATIVES";
        public const String MKT_LABEL_FUTURES = "MKT_LABEL_FUTURES";
        public const String MKT_OFS = "OFS";
        public const String MKT_OFS_VALUE = "7";
        public const String MKT_REPO = "REPO";
        public const String MKT_REPO_VALUE = "9";
        public const String MKT_RETAIL = "MKT_RETAIL";
        public const String MKT_RFQ = "MKT_RFQ";
        public const String MKT_SLB = "SLB";
        public const String MKT_SLB_VALUE = "6";
        public const String MKT_SME = "MKT_SME";
        public const String MKT_SPEC_CASH = "MKT_SPEC_CASH";
        public const String MKT_STATISTICS_DEFAULT_SYMBOL = "MKT_STATISTICS_DEFAULT_SYMBOL";
        public const String Market = "Market";
        public const String Options = "Options";

        /// <summary>
        /// Segments. An *_VALUE is the segment id, its position in the segment list.
        /// </summary>
        public const String CTGRY_All = "ALL";
        /// <summary>
        /// Segment categories: "ALL" (CTGRY_All) with securities 1 and commodities 2; the CTGRY_
        /// names without _VALUE hold their own names.
        /// </summary>
        public const String CTGRY_COMMODITIES = "CTGRY_COMMODITIES";
        public const String CTGRY_COMMODITIES_VALUE = "2";
        public const String CTGRY_SECURITIES = "CTGRY_SECURITIES";
        public const String CTGRY_SECURITIES_VALUE = "1";
        /// <summary>
        /// Two-letter segment texts, compared exactly; their RT_VALUE, T2_VALUE and XT_VALUE
        /// partners further down all hold "1".
        /// </summary>
        public const String EMPTY_SEGMENT_RT = "RT";
        public const String EMPTY_SEGMENT_T2 = "T2";
        public const String EMPTY_SEGMENT_XT = "XT";
        public const String SEGMENT_CONST = "SEGMENT_CONST";
        public const String SEGMENT_NONE = "SEGMENT_NONE";
        /// <summary>
        /// Segment ids of another list: SEGMENT_VALUE_CR 1 and SEGMENT_VALUE_INTRADAY 2, which
        /// overlap the SGT_ ids 1 and 2 but name different things.
        /// </summary>
        public const String SEGMENT_VALUE_CR = "1";
        public const String SEGMENT_VALUE_INTRADAY = "2";
        /// <summary>
        /// The commodity segment names have a space ("COMM CASH"), while the INSTRUMENT_TYPE_ texts
        /// use underscores ("COMM_CASH_BLN"), so one is never equal to the other.
        /// </summary>
        public const String SGT_COMM_CASH = "COMM CASH";
        /// <summary>
        /// SGT_ ids are not unique: "21" is held by the commodity cash delivery, equity park,
        /// futures delivery and options delivery ids, and "22" by three park ids. An id alone
        /// therefore does not pick a segment, and two of these constants cannot both be case labels
        /// of one switch, since the compiler rejects duplicate labels.
        /// </summary>
        public const String SGT_COMM_CASH_DELIVERY_VALUE = "21";
        public const String SGT_COMM_CASH_VALUE = "4";
        public const String SGT_COMM_CASH_VALUE_PARK = "22";
        public const String SGT_COMM_FUTURES = "COMM FUTURES";
        public const String SGT_COMM_FUTURES_DELIVERY_VALUE = "23";
        public const String SGT_COMM_FUTURES_VALUE = "5";
        public const String SGT_COMM_FUT_BAS_VALUE = "24";
        public const String SGT_COMM_FUT_BLN_VALUE = "25";
        public const String SGT_COMM_FUT_ENR_VALUE = "26";
        public const String SGT_COMM_FUT_MET_VALUE = "27";
        public const String SGT_COMM_OPTIONS = "COMM OPTIONS";
        public const String SGT_COMM_OPTIONS_DELIVERY_VALUE = "28";
        public const String SGT_COMM_OPTIONS_VALUE = "6";
        public const String SGT_COMM_OPT_BLN_VALUE = "29";
        public const String SGT_COMM_OPT_ENR_VALUE = "30";
        public const String SGT_COMM_OPT_MET_VALUE = "31";
        /// <summary>
        /// The segment name "EQUITY" is the same text as MKT_EQUITY, so a bare "EQUITY" matches
        /// both a market and a segment.
        /// </summary>
        public const String SGT_EQUITY = "EQUITY";
        /// <summary>
        /// Equity MTF and PTST segment ids (32, 33); they carry no _VALUE suffix yet hold numbers
        /// like the *_VALUE ids beside them.
        /// </summary>
        public const String SGT_EQUITY_MTF = "32";
        public const String SGT_EQUITY_PARK = "SGT_EQUITY_PARK";
        public const String SGT_EQUITY_PTST = "33";
        public const String SGT_EQUITY_VALUE = "1";
        public const String SGT_EQUITY_VALUE_PARK = "21";
        public const String SGT_FUTURES = "FUTURES";
        public const String SGT_FUTURES_DELIVERY_VALUE = "21";
        public const String SGT_FUTURES_VALUE = "2";
        public const String SGT_FUTURES_VALUE_PARK = "22";
        public const String SGT_OPTIONS = "OPTIONS";
        public const String SGT_OPTIONS_DELIVERY_VALUE = "21";
        public const String SGT_OPTIONS_VALUE = "3";
        public const String SGT_OPTIONS_VALUE_PARK = "22";

        /// <summary>
        /// Order side, order types, products and validity.
        /// </summary>
        public const Int32 AMOUNT_FACTOR = 100;
        /// <summary>
        /// Equal to MARGIN_TYPE_AMOUNT, and PERCENTAGE_TAG equals MARGIN_TYPE_PERCENTAGE, so either
        /// name of a pair matches the same margin type text.
        /// </summary>
        public const String AMOUNT_TAG = "AMOUNT";
        public const String ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL = "ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL";
        public const String ARBITRAGE_ORDERPRICE_TYPE_LTP = "ARBITRAGE_ORDERPRICE_TYPE_LTP";
        public const String ARBITRAGE_ORDERVOLUME_TYPE_FIXED = "ARBITRAGE_ORDERVOLUME_TYPE_FIXED";
        public const String ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL = "ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL";
        /// <summary>
        /// Holds "1", as BUY_VALUE does, so a "1" read back cannot tell the two apart without
        /// knowing which list it came from.
        /// </summary>
        public const String BEST_SELL_VALUE = "1";
        public const String BLANK_BUY_SELL = "BLANK_BUY_SELL";
        /// <summary>
        /// BS1, BUY and the basket side texts are "BUY"; BS2, SELL and SIDE_SELL are "SELL".
        /// </summary>
        public const String BS1 = "BUY";
        public const String BS2 = "SELL";
        public const String BUY = "BUY";
        /// <summary>
        /// Colours are kept as the decimal text of a signed ARGB integer, so
        /// Color.FromArgb(Int32.Parse(text)) turns one into a Color. The BUY confirm and trade
        /// colours hold the same text, the SELL pair hold another, and the market depth colours
        /// reuse these two texts.
        /// </summary>
        public const String BUYConfirmMsgColor = "-16776961";
        public const String BUYSELLINDICATOR = "BUYSELLINDICATOR";
        public const String BUYTradeMsgColor = "-16776961";
        public const String BUY_BUTTON_TEXT = "BUY_BUTTON_TEXT";
        public const String BUY_PRICE = "BUY_PRICE";
        public const String BUY_SELL_COLUMN = "BUY_SELL_COLUMN";
        public const String BUY_SELL_NRML_COLUMN = "BUY_SELL_NRML_COLUMN";
        /// <summary>
        /// Side ids: buy 1 and sell 2.
        /// </summary>
        public const String BUY_VALUE = "1";
        public const String CANCEL_ON_LOGOUT = "CANCEL_ON_LOGOUT";
        public const String CLIENT = "CLIENT";
        /// <summary>
        /// CLIENT_VALUE and PRO_VALUE are both "1", so they only mean something within their own
        /// list.
        /// </summary>
        public const String CLIENT_VALUE = "1";
        /// <summary>
        /// Product codes: CNC, MIS, MTF, NRML and PTST also appear as PRODUCT_TYPE_ and PROD_TYPE_
        /// texts with the same values, so any of these names may be compared with a product field.
        /// </summary>
        public const String CNC = "CNC";
        public const String CONS_MBP_BESTBUY = "CONS_MBP_BESTBUY";
        public const String CONS_MBP_BESTSELL = "CONS_MBP_BESTSELL";
        /// <summary>
        /// A currency price kept as a whole number is divided by this to get the price. 123456 /
        /// 10000.0 gives 12.3456, which CurrencyFormatPrice shows with its four decimals; with both
        /// operands Int32 the division truncates, and 123456 / 10000 gives 12.
        /// </summary>
        public const Int32 Currency_Divisor = 10000;
        public const String DEPTHVIEW_BUY_SELL = "DEPTHVIEW_BUY_SELL";
        /// <summary>
        /// DotBoth is two dots, so "1..5".Contains(DotBoth) is true while "1.5".Contains(DotBoth)
        /// is false; DotBlank, DotDecVal, DOT, DECIMAL_SEPARATOR, SIGN_DOT and NUMBER_SEPERATOR are
        /// a single ".".
        /// </summary>
        public const String DotBlank = ".";
        public const String DotBoth = "..";
        public const String DotDecVal = ".";
        /// <summary>
        /// Spelt EOSESS here and EOSSES in RETEN_EOSSES, so the two texts are never equal.
        /// </summary>
        public const String EOSESS = "EOSESS";
        public const String EOSESS_VALUE = "1";
        public const String EOTODY = "EOTODY";
        public const String EOTODY_VALUE = "1";
        /// <summary>
        /// These validity names hold their own names; the short codes sent as retention are
        /// RETENTION_GFD, RETENTION_GTC and RETENTION_GTD.
        /// </summary>
        public const String GOOD_FOR_A_DAY = "GOOD_FOR_A_DAY";
        public const String GOOD_FOR_DAY = "GOOD_FOR_DAY";
        public const String GOOD_TILL_CANCEL = "GOOD_TILL_CANCEL";
        public const String GOOD_TILL_DATE = "GOOD_TILL_DATE";
        public const String GOOD_TILL_DAYS = "GOOD_TILL_DAYS";
        public const String GOOD_TILL_TIME = "GOOD_TILL_TIME";
        /// <summary>
        /// The three GTD limits hold the same month-first date text. Parse it with
        /// CultureInfo.InvariantCulture or an exact "MM/dd/yyyy" format: under a day-first culture
        /// the middle part is read as a month and DateTime.Parse throws a FormatException.
        /// </summary>
        public const String GTD_END_DATE_DERIVATIVE = "12/31/2037";
        public const String GTD_END_DATE_DERIVATIVE_MCX = "12/31/2037";
        public const String GTD_MAX_DATE = "12/31/2037";
        public const String INSTITUTION = "INSTITUTION";
        public const String LIMIT_ORDER = "LIMIT_ORDER";
        /// <summary>
        /// Margin types come in text and id pairs: BOARDLOTAMT 1, PERCENTAGE 2 and SINGLESECURITY
        /// 3, while AMOUNT, MKT_TO_MKT and USER have a text only.
        /// </summary>
        public const String MARGIN_TYPE_AMOUNT = "AMOUNT";
        public const String MARGIN_TYPE_BOARDLOTAMT = "BOARDLOTAMT";
        public const String MARGIN_TYPE_BOARDLOTAMT_VALUE = "1";
        public const String MARGIN_TYPE_MKT_TO_MKT = "MKT_TO_MKT";
        public const String MARGIN_TYPE_PERCENTAGE = "PERCENTAGE";
        public const String MARGIN_TYPE_PERCENTAGE_VALUE = "2";
        public const String MARGIN_TYPE_SINGLESECURITY = "SINGLESECURITY";
        public const String MARGIN_TYPE_SINGLESECURITY_VALUE = "3";
        public const String MARGIN_TYPE_USER = "USER";
        public const String MIDPOINT = "MIDPOINT";
        public const String MIS = "MIS";
        public const String MTF = "MTF";
        public const String MTF_PRODUCT = "MTF_PRODUCT";
        public const String NRI = "NRI";
        public const String NRML = "NRML";
        public const String ORDERBOOK_GRID = "ORDERBOOK_GRID";
        /// <summary>
        /// Padded on both sides so SQL can be joined with no extra spaces: "SELECT * FROM T" +
        /// ORDERBYDESC + "ID" + ENDBRACE gives "SELECT * FROM T ORDER BY ID DESC".
        /// </summary>
        public const String ORDERBYDESC = " ORDER BY ";
        public const String ORDERS_SELECTED = "ORDERS_SELECTED";
        public const String ORDERTYPE = "ORDERTYPE";
        public const String ORDER_NOG = "ORDER_NOG";
        /// <summary>
        /// Order type ids run from 1 (BlockDeal) to 17 (STOPLOSS_NONCONV) with no two alike;
        /// EXERCISE, NCR, PF_CONV, PF_KILL, SL and SLM have a text but no id.
        /// </summary>
        public const String ORDER_TYPE_BLOCKDEAL = "BLOCKDEAL";
        public const String ORDER_TYPE_BlockDeal_VALUE = "1";
        public const String ORDER_TYPE_DELIVERY = "DELIVERY";
        public const String ORDER_TYPE_DELIVERY_VALUE = "2";
        public const String ORDER_TYPE_EXERCISE = "EXERCISE";
        public const String ORDER_TYPE_INTRADAY = "INTRADAY";
        public const String ORDER_TYPE_INTRADAY_VALUE = "3";
        public const String ORDER_TYPE_LIMIT = "LIMIT";
        public const String ORDER_TYPE_LIMIT_VALUE = "4";
        /// <summary>
        /// "Market" here and "MKT" in ORDER_TYPE_MKT are different texts for a market order;
        /// qAt_Market and the Market field also hold "Market".
        /// </summary>
        public const String ORDER_TYPE_MARKET = "Market";
        public const String ORDER_TYPE_MKT = "MKT";
        public const String ORDER_TYPE_MKT_VALUE = "5";
        public const String ORDER_TYPE_MTF_VALUE = "6";
        public const String ORDER_TYPE_NCR = "NCR";
        public const String ORDER_TYPE_OCO = "OCO";
        public const String ORDER_TYPE_OCO_VALUE = "7";
        public const String ORDER_TYPE_ODDLOTGrab_VALUE = "8";
        public const String ORDER_TYPE_ODDLOT_VALUE = "9";
        public const String ORDER_TYPE_PF_CONV = "PF_CONV";
        public const String ORDER_TYPE_PF_KILL = "PF_KILL";
        public const String ORDER_TYPE_PTST_VALUE = "10";
        public const String ORDER_TYPE_RL = "RL";
        public const String ORDER_TYPE_RL_SEARCH_STATUS_VALUE = "11";
        public const String ORDER_TYPE_RL_VALUE = "12";
        public const String ORDER_TYPE_RollOver = "RollOver";
        public const String ORDER_TYPE_RollOver_VALUE = "13";
        public const String ORDER_TYPE_SL = "SL";
        public const String ORDER_TYPE_SLM = "SLM";
        public const String ORDER_TYPE_SL_SEARCH_STATUS_VALUE = "14";
        public const String ORDER_TYPE_SL_VALUE = "15";
        public const String ORDER_TYPE_STOPLOSS_CONV = "STOPLOSS_CONV";
        public const String ORDER_TYPE_STOPLOSS_CON_VALUE = "16";
        public const String ORDER_TYPE_STOPLOSS_NONCONV = "STOPLOSS_NONCONV";
        public const String ORDER_TYPE_STOPLOSS_NONCONV_VALUE = "17";
        /// <summary>
        /// The validity codes equal the retention ones: ORDER_VALIDITY_GTD is RETENTION_GTD and
        /// ORDER_VALIDITY_IOC is RETEN_IOC, whose id is "1".
        /// </summary>
        public const String ORDER_VALIDITY_GTD = "GTD";
        public const String ORDER_VALIDITY_IOC = "IOC";
        public const String OTHERS = "OTHERS";
        public const String OWN = "OWN";
        /// <summary>
        /// Converts between a fraction and a percentage: 0.05 * 100 gives 5, and 5 / 100.0 gives
        /// 0.05, while 5 / 100 in Int32 arithmetic gives 0.
        /// </summary>
        public const Int32 PERCENTAGE_FACTOR = 100;
        public const String PERCENTAGE_TAG = "PERCENTAGE";
        public const String PRO = "PRO";
        public const String PRODUCT_REPO = "PRODUCT_REPO";
        public const String PRODUCT_TOKEN = "PRODUCT_TOKEN";
        public const String PRODUCT_TYPE = "PRODUCT_TYPE";
        public const String PRODUCT_TYPE_CNC = "CNC";
        public const String PRODUCT_TYPE_INTRADAY = "INTRADAY";
        public const String PRODUCT_TYPE_MIS = "MIS";
        public const String PRODUCT_TYPE_MTF = "MTF";
        /// <summary>
        /// MTF has different ids in different lists: 1 as a product type, 6 as an order type and 32
        /// as a segment, so each id only fits the list it belongs to.
        /// </summary>
        public const String PRODUCT_TYPE_MTF_VALUE = "1";
        public const String PRODUCT_TYPE_NRML = "NRML";
        public const String PRODUCT_TYPE_PTST = "PTST";
        public const String PRODUCT_TYPE_PTST_VALUE = "2";
        public const String PRODUCT_TYPE_T2T = "T2T";
        public const String PROD_TYPE_MIS = "MIS";
        public const String PROD_TYPE_NRML = "NRML";
        public const String PRO_VALUE = "1";
        public const String PTST = "PTST";
        public const String PTST_PRODUCT = "PTST_PRODUCT";
        /// <summary>
        /// Holds the text "0", not a number, so it compares with price text and not with a numeric
        /// price.
        /// </summary>
        public const String PriceLessThanZero = "0";
        /// <summary>
        /// Short retention codes; GOOD_TILL_DATE and the other long names beside them do not equal
        /// these.
        /// </summary>
        public const String RETENTION_GFD = "GFD";
        public const String RETENTION_GTC = "GTC";
        public const String RETENTION_GTD = "GTD";
        public const String RETEN_EOSSES = "EOSSES";
        public const String RETEN_IOC = "IOC";
        public const String RETEN_IOC_VALUE = "1";
        public const String SELL = "SELL";
        public const String SELLConfirmMsgColor = "-65536";
        public const String SELLTradeMsgColor = "-65536";
        public const String SELL_PRICE = "SELL_PRICE";
        public const String SELL_VALUE = "2";
        public const String SIDE_SELL = "SELL";
        /// <summary>
        /// Two Double constants of 0.0; a computed double compared with them by == matches only an
        /// exact zero.
        /// </summary>
        public const Double SINGLEORDPROTVALUE = 0.0;
        public const String SPLCLI = "SPLCLI";
        public const Double ZALVITRO_CF_CapProtection_FOR_ORDER = 0.0;
        /// <summary>
        /// qAt_Market equals ORDER_TYPE_MARKET ("Market"), and qRANGE holds "Range", both mixed
        /// case.
        /// </summary>
        public const String qAt_Market = "Market";
        public const String qRANGE = "Range";

        /// <summary>
        /// Instruments, series and contracts.
        /// </summary>
        public const String CONST_FUTURE = "CONST_FUTURE";
        /// <summary>
        /// CONST_FUTURE and CONST_OPTION hold their own names, unlike FUT and FOR_EXERCISE_CODE,
        /// which hold short instrument-type texts.
        /// </summary>
        public const String CONST_OPTION = "CONST_OPTION";
        /// <summary>
        /// CONTRACT_ALL, STRIKE_PRICE_ALL, CHAIN_CODE_ALL, OwnFilter_All and SEGMENT_ALL all hold
        /// "ALL", the text of an unfiltered choice.
        /// </summary>
        public const String CONTRACT_ALL = "ALL";
        public const String CONTRACT_HEADER = "Contract header";
        public const String CONTRACT_INDEX = "CONTRACT_INDEX";
        public const String CONTRACT_SELECTION_TAG = "CONTRACT_SELECTION_TAG";
        public const String EGR_SERIES = "EGR_SERIES";
        public const String EQ = "EQ";
        /// <summary>
        /// EQUAL, EQUALTO and EQUAL_TO include a space on each side: "ExchangeID" + EQUAL + "2"
        /// gives "ExchangeID = 2", whereas EXCHANGE_ID_DB gives "ExchangeID=2" with none.
        /// </summary>
        public const String EQUAL = " = ";
        public const String EQUALTO = " = ";
        public const String EQUAL_TO = " = ";
        public const String EQ_SERIES = "EQ_SERIES";
        public const String EQ_TYPE = "EQ_TYPE";
        public const String EURO_PUT = "EURO_PUT";
        /// <summary>
        /// Short instrument texts such as FUT, IDX, STF and STOCK are matched exactly, so "FUT"
        /// does not equal "FUTURE_INDEX".
        /// </summary>
        public const String FUT = "FUT";
        public const String IDX = "IDX";
        public const String INSTRUMENTNAME = "INSTRUMENTNAME";
        public const String INSTRUMENT_HEADER = "Instrument header";
        public const String INSTRUMENT_TOKEN = "INSTRUMENT_TOKEN";
        /// <summary>
        /// Instrument types join their parts with underscores; CDS_EXCH, BFO_EXCH and the FOR_
        /// codes test for parts of them, so "OPTION_CURRENCY".Contains(CDS_EXCH) is true.
        /// </summary>
        public const String INSTRUMENT_TYPE_COMMODITY_CASH = "COMMODITY_CASH";
        public const String INSTRUMENT_TYPE_COMMODITY_FUTURE = "COMMODITY_FUTURE";
        public const String INSTRUMENT_TYPE_COMMODITY_OPTION = "COMMODITY_OPTION";
        public const String INSTRUMENT_TYPE_COMM_CASH_BLN = "COMM_CASH_BLN";
        public const String INSTRUMENT_TYPE_COMM_FUT_BAS = "COMM_FUT_BAS";
        public const String INSTRUMENT_TYPE_COMM_FUT_BLN = "COMM_FUT_BLN";
        public const String INSTRUMENT_TYPE_COMM_FUT_ENR = "COMM_FUT_ENR";
        public const String INSTRUMENT_TYPE_COMM_FUT_MET = "COMM_FUT_MET";
        public const String INSTRUMENT_TYPE_COMM_OPT_BLN = "COMM_OPT_BLN";
        public const String INSTRUMENT_TYPE_COMM_OPT_ENR = "COMM_OPT_ENR";
        public const String INSTRUMENT_TYPE_COMM_OPT_MET = "COMM_OPT_MET";
        public const String INSTRUMENT_TYPE_FUTURE_CURRENCY = "FUTURE_CURRENCY";
        public const String INSTRUMENT_TYPE_FUTURE_INDEX = "FUTURE_INDEX";
        public const String INSTRUMENT_TYPE_FUTURE_INT = "FUTURE_INT";
        public const String INSTRUMENT_TYPE_FUTURE_IRC = "FUTURE_IRC";
        public const String INSTRUMENT_TYPE_FUTURE_IRD = "FUTURE_IRD";
        public const String INSTRUMENT_TYPE_FUTURE_IRT = "FUTURE_IRT";
        public const String INSTRUMENT_TYPE_FUTURE_STOCK = "FUTURE_STOCK";
        public const String INSTRUMENT_TYPE_ITP = "ITP";
        public const String INSTRUMENT_TYPE_MCX_COMMODITY_OPTION = "MCX_COMMODITY_OPTION";
        public const String INSTRUMENT_TYPE_OFS = "OFS";
        /// <summary>
        /// OPTION_CURR and OPTION_CURRENCY are two different texts, and an exact comparison against
        /// one does not match the other.
        /// </summary>
        public const String INSTRUMENT_TYPE_OPTION_CURR = "OPTION_CURR";
        public const String INSTRUMENT_TYPE_OPTION_CURRENCY = "OPTION_CURRENCY";
        public const String INSTRUMENT_TYPE_OPTION_INDEX = "OPTION_INDEX";
        public const String INSTRUMENT_TYPE_OPTION_IRC = "OPTION_IRC";
        public const String INSTRUMENT_TYPE_OPTION_IRD = "OPTION_IRD";
        public const String INSTRUMENT_TYPE_OPTION_IRT = "OPTION_IRT";
        public const String INSTRUMENT_TYPE_OPTION_STOCK = "OPTION_STOCK";
        public const String INSTRUMENT_TYPE_SLB_FUTURE = "SLB_FUTURE";
        public const String INSTRUMENT_TYPE_SLB_OPTION = "SLB_OPTION";
        public const String INSTRUMENT_TYPE_WDM = "WDM";
        public const String INST_TYPE_CURR = "INST_TYPE_CURR";
        public const String MY_USERSTOCKS = "MY_USERSTOCKS";
        /// <summary>
        /// These stage names hold their own names, as does NSE_GSM_NA, so they match only those
        /// exact texts.
        /// </summary>
        public const String NSE_GSM_NA = "NSE_GSM_NA";
        public const String NSE_GSM_STAGE0 = "NSE_GSM_STAGE0";
        public const String NSE_GSM_STAGE_ASM = "NSE_GSM_STAGE_ASM";
        public const String NSE_GSM_STAGE_GSM_SUSP = "NSE_GSM_STAGE_GSM_SUSP";
        public const String OPTIONTYPE = "OPTIONTYPE";
        public const String OPTIONTYPE_HEADER = "Optiontype header";
        public const String OPTION_TYPE_CALL = "OPTION_TYPE_CALL";
        public const String PE_OPTION_FULLFORM = "PE_OPTION_FULLFORM";
        public const String SCRIP_CODE = "SCRIP_CODE";
        /// <summary>
        /// The same "^" as TKN_SPLITTER, so a scrip detail key splits the same way as a token key.
        /// </summary>
        public const String SCRIP_DETAILS_KEY_SEPARATOR = "^";
        public const String SCRIP_DETAILS_NEW_RECORD = "SCRIP_DETAILS_NEW_RECORD";
        public const String SCRIP_NOT_FOUND = "SCRIP_NOT_FOUND";
        public const String SERIES_BE = "SERIES_BE";
        public const String SERIES_DEFAULT = "SERIES_DEFAULT";
        /// <summary>
        /// SNA, NA_VALUE, NOT_AVILABLE, NA_VAL and NO_VAL all hold "NA", while SNA_SLB holds its
        /// own name.
        /// </summary>
        public const String SNA = "NA";
        public const String SNA_SLB = "SNA_SLB";
        public const String SPREAD_SERIES = "SPREAD_SERIES";
        public const String STF = "STF";
        public const String STOCK = "STOCK";
        public const String STRIKEPRICE = "STRIKEPRICE";
        public const String STRIKEPRICE_HEADER = "Strikeprice header";
        public const String STRIKE_PRICE_ALL = "ALL";
        public const String SYMBOL = "SYMBOL";
        /// <summary>
        /// Joins a symbol and its series with "-", as in symbol + SYMBOL_SERIES_SEP + EQ. A symbol
        /// that itself holds a hyphen splits into more than two parts, so the series is then the
        /// last part.
        /// </summary>
        public const String SYMBOL_SERIES_SEP = "-";
        public const String SYMBOL_VALIDATION_TAG = "SYMBOL_VALIDATION_TAG";
        public const String TOKEN = "TOKEN";
        public const String TOKEN_HEADER = "Token header";

        /// <summary>
        /// Local database files, tables, views and SQL fragments.
        /// </summary>
        public const String ALERTS_ID = "ALERTS_ID";
        /// <summary>
        /// Alert column and table names that hold their own names; the SQL they join into uses
        /// exactly these texts.
        /// </summary>
        public const String ALERTS_LAST_HIT_AT = "ALERTS_LAST_HIT_AT";
        public const String ALERTS_NO_OF_HITS = "ALERTS_NO_OF_HITS";
        public const String ALERTS_PRICE_TYPE = "ALERTS_PRICE_TYPE";
        public const String ALERTS_RECORD_LAST_MODIFIED_BY = "ALERTS_RECORD_LAST_MODIFIED_BY";
        public const String ALERTS_RECORD_LAST_MODIFIED_ON = "ALERTS_RECORD_LAST_MODIFIED_ON";
        public const String ALERTS_TABLENAME = "ALERTS_TABLENAME";
        public const String ALERT_INDEX_SUFFIX = "ALERT_INDEX_SUFFIX";
        /// <summary>
        /// AND_OP, AND_PHRASE and STRING_AND are " AND " with both spaces, so two conditions join
        /// directly: "A=1" + AND_OP + "B=2" gives "A=1 AND B=2".
        /// </summary>
        public const String AND_OP = " AND ";
        public const String AND_PHRASE = " AND ";
        /// <summary>
        /// MAX_ opens the call and this closes it: MAX_ + "ID" + CLOSEROUNDBRACKET gives "MAX(ID)".
        /// </summary>
        public const String CLOSEROUNDBRACKET = ")";
        public const String COLUMN_NAME_EXPIRY_DATE = "COLUMN_NAME_EXPIRY_DATE";
        public const String COLUMN_SEPARATOR = ",";
        /// <summary>
        /// The "#" text, equal to HASH.
        /// </summary>
        public const String COLUMN_SPECIFIER = "#";
        /// <summary>
        /// Each CREATEQUERY_ type starts with a space, so it is appended right after a column name:
        /// "NAME" + CREATEQUERY_STRING50 gives "NAME VARCHAR(50)", and columns are joined with
        /// COLUMN_SEPARATOR.
        /// </summary>
        public const String CREATEQUERY_DATE = " DATE";
        public const String CREATEQUERY_DATETIME = " DATETIME";
        public const String CREATEQUERY_DYNAMICTYPENUMERIC = " NUMERIC";
        /// <summary>
        /// In SQLite a column declared exactly INTEGER PRIMARY KEY becomes the rowid, and an insert
        /// that leaves it NULL gets the next free number.
        /// </summary>
        public const String CREATEQUERY_ID = " INTEGER PRIMARY KEY";
        public const String CREATEQUERY_INTEGER = " INTEGER";
        public const String CREATEQUERY_NUMERIC = " NUMERIC";
        public const String CREATEQUERY_NUMERICDEFAULT0 = " NUMERIC DEFAULT 0";
        /// <summary>
        /// SQLite gives VARCHAR(n) columns text affinity and neither cuts nor refuses longer text,
        /// so these lengths do not limit what is stored there.
        /// </summary>
        public const String CREATEQUERY_STRING10 = " VARCHAR(10)";
        public const String CREATEQUERY_STRING20 = " VARCHAR(20)";
        public const String CREATEQUERY_STRING255 = " VARCHAR(255)";
        public const String CREATEQUERY_STRING30 = " VARCHAR(30)";
        public const String CREATEQUERY_STRING50 = " VARCHAR(50)";
        /// <summary>
        /// Database names that hold their own names; they are texts to compare or join, not file
        /// paths.
        /// </summary>
        public const String DATABASE_KEYMAP = "DATABASE_KEYMAP";
        public const String DATABASE_MASTERS = "DATABASE_MASTERS";
        public const String DATABASE_SCREENS = "DATABASE_SCREENS";
        public const String DATABASE_TRANSACTION = "DATABASE_TRANSACTION";
        public const String DATABASE_USER_ALERTS = "DATABASE_USER_ALERTS";
        public const String DATABASE_USER_SCREEN_FIELDS = "DATABASE_USER_SCREEN_FIELDS";
        public const String DEFAULT_COLUMN_INDEX = "0";
        /// <summary>
        /// A bare folder name with no backslash, unlike FOLDER_USERS_DB and USERS_PATH_VALUE, which
        /// carry their own.
        /// </summary>
        public const String DatabaseDirectory = "Database";
        /// <summary>
        /// " DESC", with a leading space, follows the ORDER BY column name directly.
        /// </summary>
        public const String ENDBRACE = " DESC";
        public const String EXCLUDE_ = "EXCLUDE_";
        /// <summary>
        /// Begins with a backslash, so it is appended to a folder path that ends without one.
        /// Path.Combine would not work with it, because it treats a rooted second part such as this
        /// as the whole result and drops the folder.
        /// </summary>
        public const String FOLDER_USERS_DB = "\\Users.mdb";
        /// <summary>
        /// LITEDB_INSERT + LITEDB_INTO + "T" + SQLITE_VALUES + "(1)" gives "INSERT  INTO T VALUES
        /// (1)"; the doubled space is ignored by SQL.
        /// </summary>
        public const String LITEDB_INSERT = "INSERT ";
        public const String LITEDB_INTO = " INTO ";
        public const String MAX_ = "MAX(";
        public const String NEXT_ = "NEXT_";
        public const String NOT_EQUALTO = " <> ";
        /// <summary>
        /// A Jet 4.0 OLE DB connection string head; the file path is appended after "Data Source=".
        /// That provider loads only in 32-bit processes.
        /// </summary>
        public const String PROVIDER_CONNECTION = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=";
        /// <summary>
        /// SELECT has no trailing space while SELECT_ and SELECT_PHRASE have one, so SELECT + "ID"
        /// gives "SELECTID" and SELECT_ + "ID" gives "SELECT ID".
        /// </summary>
        public const String SELECT = "SELECT";
        public const String SELECTED_INSTRUMENT = "SELECTED_INSTRUMENT";
        public const String SELECT_ = "SELECT ";
        public const String SELECT_Combo = "SELECT_Combo";
        public const String SELECT_PHRASE = "SELECT ";
        public const String SQLITE_COLUMN = "SQLITE_COLUMN";
        public const String SQLITE_TABLE_DATA = "SQLITE_TABLE_DATA";
        public const String SQLITE_VALUES = " VALUES ";
        public const String SQL_ALERT_EXPIRY = "SQL_ALERT_EXPIRY";
        public const String SQL_ALERT_EXPIRY_DATE = "SQL_ALERT_EXPIRY_DATE";
        public const String SQL_ALERT_ID = "SQL_ALERT_ID";
        public const String SQL_ALERT_NAME = "SQL_ALERT_NAME";
        public const String SQL_ALERT_SERVER_TIME = "SQL_ALERT_SERVER_TIME";
        public const String SQL_ALERT_TIME_INTERVAL = "SQL_ALERT_TIME_INTERVAL";
        public const String SQL_ALERT_USER_ID = "SQL_ALERT_USER_ID";
        public const String SQL_ALERT_VALUES_SEPARATOR = ",";
        /// <summary>
        /// Returns one row holding the name if the table exists and no rows otherwise. The =
        /// comparison on sqlite_master's name is case-sensitive, so it finds the table only under
        /// the exact casing used in SQL_CREATE_MULTILEG_MW_TABLE.
        /// </summary>
        public const String SQL_CHECK_MULTILEG_MW_TABLE = "SELECT name FROM sqlite_master WHERE type='table' AND name='MultiLegMarketWatch'";
        /// <summary>
        /// IF NOT EXISTS lets this run at every start: a second run leaves the existing table, its
        /// rows and its columns as they are. The table has eight columns; ID is a plain INTEGER
        /// rather than INTEGER PRIMARY KEY, so it is not the rowid and nothing stops two rows from
        /// having the same ID.
        /// </summary>
        public const String SQL_CREATE_MULTILEG_MW_TABLE = "CREATE TABLE IF NOT EXISTS MultiLegMarketWatch (ID INTEGER, NAME VARCHAR(50), TYPE INTEGER, SEGMENT_ID INTEGER, USID INTEGER, ISTEMP VARCHAR(1), FORMAT VARCHAR(255), ADMIN VARCHAR(5))";
        /// <summary>
        /// File extensions include their dot: name + SQL_DB_FILE_EXT gives "name.db", and
        /// INI_EXTENSION works the same way.
        /// </summary>
        public const String SQL_DB_FILE_EXT = ".db";
        public const String STRING_SET = " SET ";
        public const String TABLE_BSECONTRACTS = "TABLE_BSECONTRACTS";
        public const String TABLE_BSECURRENCY_CONTRACTS = "TABLE_BSECURRENCY_CONTRACTS";
        public const String TABLE_CONTRACTS = "TABLE_CONTRACTS";
        public const String TABLE_GBOTCONTRACTS = "TABLE_GBOTCONTRACTS";
        public const String TABLE_MARGIN_POSITIONS = "TABLE_MARGIN_POSITIONS";
        public const String TABLE_MCXCONTRACTS = "TABLE_MCXCONTRACTS";
        public const String TABLE_MCXCURRENCY_CONTRACTS = "TABLE_MCXCURRENCY_CONTRACTS";
        public const String TABLE_NCDEXCONTRACTS = "TABLE_NCDEXCONTRACTS";
        public const String TABLE_NMCECONTRACTS = "TABLE_NMCECONTRACTS";
        public const String TABLE_NSECURRENCY_CONTRACTS = "TABLE_NSECURRENCY_CONTRACTS";
        public const String TABLE_ORDERS = "TABLE_ORDERS";
        public const String TABLE_ORDER_TRADE_MESSAGES = "TABLE_ORDER_TRADE_MESSAGES";
        /// <summary>
        /// The two quote tables are named by real table texts, while the other TABLE_ names hold
        /// their own names.
        /// </summary>
        public const String TABLE_QUOTE_MASTER = "qmt_quotemastertransaction";
        public const String TABLE_QUOTE_TRANSACTION = "qmt_quotetransaction";
        public const String TABLE_SCREENS = "TABLE_SCREENS";
        public const String TABLE_SCREEN_FIELDS = "TABLE_SCREEN_FIELDS";
        public const String TABLE_SECURITY_BY_MINUTE = "TABLE_SECURITY_BY_MINUTE";
        public const String TABLE_USER_DEPOSITS = "TABLE_USER_DEPOSITS";
        public const String TABLE_USER_SCREEN_FIELDS = "TABLE_USER_SCREEN_FIELDS";
        /// <summary>
        /// Wrapped in backslashes on both sides: base + USERS_PATH_VALUE + name puts name in the
        /// Users folder under base, provided base has no trailing backslash.
        /// </summary>
        public const String USERS_PATH_VALUE = "\\Users\\";
        public const String VIEW_VVCLIENTWISENETPOSITION_ID = "VIEW_VVCLIENTWISENETPOSITION_ID";
        public const String VIEW_VVNETPOSITON_ID = "VIEW_VVNETPOSITON_ID";
        public const String VIEW_VVSCRIPTWISENETPOSITION_ID = "VIEW_VVSCRIPTWISENETPOSITION_ID";
        public const String VIEW_VVSTRATEGYDETAILS = "VIEW_VVSTRATEGYDETAILS";
        public const String WHERE_PHRASE = " WHERE ";

        /// <summary>
        /// Control types and tags checked by the screen builders.
        /// </summary>
        public const String CHECK_BOX_OFF = "CHECK_BOX_OFF";
        public const String CHECK_BOX_ON = "CHECK_BOX_ON";
        /// <summary>
        /// Control types are full type names, equal to GetType().FullName, which includes the
        /// namespace; GetType().Name would give only "ContractSelector".
        /// </summary>
        public const String CUSTOM_TYPE_CONTRACT_SELECTOR = "ContractSelector.ContractSelector";
        public const String NUMERIC_TAG = "NUMERIC";
        public const String TYPE_AUTOCOMPLETE_TEXT_BOX = "GUI.cmpAutoCompleteTextBox";
        /// <summary>
        /// A test of control.GetType().FullName against these names matches the exact class only; a
        /// control derived from TextBox has its own full name and does not match TYPE_TEXT_BOX.
        /// </summary>
        public const String TYPE_CHECK_BOX = "System.Windows.Forms.CheckBox";
        public const String TYPE_COMBO_BOX = "System.Windows.Forms.ComboBox";
        public const String TYPE_DATE_TIME_PICKER = "System.Windows.Forms.DateTimePicker";
        public const String TYPE_FORM = "System.Windows.Forms.Form";
        public const String TYPE_GROUP_BOX = "System.Windows.Forms.GroupBox";
        public const String TYPE_LIST_BOX = "System.Windows.Forms.ListBox";
        /// <summary>
        /// Holds its own name, unlike the type names around it, so no control's FullName matches
        /// it.
        /// </summary>
        public const String TYPE_O = "TYPE_O";
        public const String TYPE_PANEL = "System.Windows.Forms.Panel";
        public const String TYPE_RADIO_BUTTON = "System.Windows.Forms.RadioButton";
        public const String TYPE_SUBSCENARIO_TEXT_BOX = "GUI.cmpSubScenarioTextBox";
        public const String TYPE_TAB_CONTROL = "System.Windows.Forms.TabControl";
        public const String TYPE_TAB_PAGE = "System.Windows.Forms.TabPage";
        public const String TYPE_TEXT_BOX = "System.Windows.Forms.TextBox";

        /// <summary>
        /// Empty values, flags and single characters.
        /// </summary>
        public const String ALL = "ALL";
        /// <summary>
        /// ALL_EXCHANGE, ALL_MARKET, ALL_OPTION, ALL_SEGMENT and ALL_STRATEGIES share the text
        /// "ALL"; their id is "0" (ALL_OPTION_VALUE).
        /// </summary>
        public const String ALL_EXCHANGE = "ALL";
        public const String ALL_MARKET = "ALL";
        public const String ALL_OPTION = "ALL";
        public const String ALL_OPTION_VALUE = "0";
        public const String ALL_SEGMENT = "ALL";
        public const String ALL_STRATEGIES = "ALL";
        public const String ALL_VALUE_STR = "0";
        /// <summary>
        /// Used as a replace pair: "A&amp;B".Replace(ANTICHARMESSAGE, ANTICHARMESSAGEREPLACE) gives
        /// "A and B".
        /// </summary>
        public const String ANTICHARMESSAGE = "&";
        public const String ANTICHARMESSAGEREPLACE = " and ";
        public const String APOSTROPHE = "'";
        public const String ASTERISK = "*";
        public const String BLANK = "";
        public const String BLANKASTERIX = "*";
        public const String BLANK_VALUE = "";
        /// <summary>
        /// The single NUL character, one char long, not the text "\0".
        /// </summary>
        public const String CHARREPLACE_BINARY = "\0";
        /// <summary>
        /// Replacing CHARREPLACE_DOUBLECOTE with CHARREPLACE_DOUBLEQUOTENEWLINE doubles each
        /// apostrophe, the escape SQL uses inside a quoted literal: "it's" becomes "it''s".
        /// </summary>
        public const String CHARREPLACE_DOUBLECOTE = "'";
        public const String CHARREPLACE_DOUBLEQUOTENEWLINE = "''";
        /// <summary>
        /// Char forms for Split, IndexOf and Trim overloads that take a char; OPEN_BRACE_CHAR is
        /// the matching '('.
        /// </summary>
        public const Char CLOSE_BRACE_CHAR = ')';
        public const String COMMADELIMITER = ",";
        public const Char COMMA_CHAR = ',';
        public const String COMMA_STRING = ",";
        public const String CONNECTOR_EX_MK_SEC = "-";
        /// <summary>
        /// CONST_NEWLINE and NEW_LINE are carriage return plus line feed, two chars, which is
        /// Environment.NewLine on Windows.
        /// </summary>
        public const String CONST_NEWLINE = "\r\n";
        public const String CONST_PIPE = "|";
        public const String C_COMBO_SELECTED = "C_COMBO_SELECTED";
        public const String C_COMPANY_NAME = "C_COMPANY_NAME";
        /// <summary>
        /// The Y/N flags: C_NO, N, NO, NO_VALUE, N_VALUE, YESNO_N and STR_Filter_No are "N", while
        /// C_YES, FLAG_Y, STR_Y, YES_VALUE, YESNO_Y and StrFilterYes are "Y".
        /// </summary>
        public const String C_NO = "N";
        public const String C_NOTHING = "";
        public const String C_NSECM = "C_NSECM";
        public const String C_PROTPER = "C_PROTPER";
        public const String C_QTY = "C_QTY";
        public const String C_TIME0 = "C_TIME0";
        public const String C_TOKEN = "C_TOKEN";
        public const String C_YES = "Y";
        /// <summary>
        /// Custom numeric formats: 3.14159.ToString(DECIMAL_PLACE2) gives "3.14" and
        /// 7.0.ToString(DECIMAL_PLACE2) gives "7.00". The "." stands for the current culture's
        /// decimal separator, so a comma culture shows "7,00".
        /// </summary>
        public const String DECIMAL_PLACE1 = "0.0";
        public const String DECIMAL_PLACE2 = "0.00";
        public const String DECIMAL_SEPARATOR = ".";
        public const String DOT = ".";
        /// <summary>
        /// Every one of these empty texts equals String.Empty, so any of them may stand for another
        /// and String.IsNullOrEmpty is true for all of them.
        /// </summary>
        public const String EMPTY = "";
        public const String EMPTYFIELD = "";
        public const String EMPTYSTRING = "";
        /// <summary>
        /// A date text rather than "", so String.IsNullOrEmpty is false for it; an unset date is
        /// recognised by comparing against this text.
        /// </summary>
        public const String EMPTY_DATE = "01/01/1980";
        public const String EMPTY_PRICE_VALUE = "";
        public const String EMPTY_SPACE = " ";
        public const String EMPTY_STR = "";
        public const String EMPTY_STRING = "";
        public const String EMPTY_TEXT = "";
        public const Char EOD_DECIMAL_CHAR = '.';
        public const String EmptyData = "";
        /// <summary>
        /// FALSE_VALUE, FLAGFALSE, TRUE_VALUE and FLAGTRUE equal what bool.ToString() returns
        /// ("False", "True"), so bool.Parse accepts them; they are not equal to the "Y" and "N"
        /// flags.
        /// </summary>
        public const String FALSE_VALUE = "False";
        public const String FBLANK = "";
        /// <summary>
        /// Int32 constants: FCONSTONE 1, FCONSTTEN 10, FCONSTSEVENTEEN 17 and FCONSTZERO 0, unlike
        /// FNUMERICZERO, which is the text "0".
        /// </summary>
        public const Int32 FCONSTONE = 1;
        public const Int32 FCONSTSEVENTEEN = 17;
        public const Int32 FCONSTTEN = 10;
        public const Int32 FCONSTZERO = 0;
        public const String FLAGFALSE = "False";
        public const String FLAGTRUE = "True";
        public const String FLAG_LONG = "FLAG_LONG";
        public const String FLAG_Y = "Y";
        /// <summary>
        /// -1, the value String.IndexOf returns when it finds nothing and ComboBox.SelectedIndex
        /// holds when nothing is chosen.
        /// </summary>
        public const Int32 FMINUSONE = -1;
        public const String FNULL = "";
        public const Int32 FNUMERICONE = 1;
        /// <summary>
        /// A String, although FNUMERICONE beside it is an Int32, so the two cannot be compared with
        /// each other directly.
        /// </summary>
        public const String FNUMERICZERO = "0";
        public const String GENERAL_EMPTY_STRING = "";
        public const String HASH = "#";
        public const String HYPHEN = "-";
        public const String HYPHENSEPARATOR = "-";
        public const Int32 INT_Zero = 0;
        public const String IS_MTD1 = "Y";
        /// <summary>
        /// The Char form of the "^" key separator, for Split(char).
        /// </summary>
        public const Char KEY_SEPERATOR_CHR = '^';
        public const String MCX_ZERO = "0";
        public const String MY_EMPTY_STRING = "";
        public const String N = "N";
        public const String NAME_INSERT_DATA = "NAME_INSERT_DATA";
        public const String NA_VALUE = "NA";
        public const String NEW_LINE = "\r\n";
        public const String NO = "N";
        public const String NO_VALUE = "N";
        /// <summary>
        /// Holds "1", so an empty box or a "0" does not match it.
        /// </summary>
        public const String NO_VALUE_SELECTED = "1";
        public const String NULL_TEXT = "";
        public const String NULL_ZERO = "0";
        public const Int32 NUM_THREE = 3;
        public const Int32 NUM_ZERO = 0;
        public const String N_VALUE = "N";
        /// <summary>
        /// The same "^" as the key separators, so text whose line breaks were replaced by it also
        /// splits at those places on TKN_SPLITTER.
        /// </summary>
        public const String NewLineReplacementCharacter = "^";
        public const String OFF = "OFF";
        public const String ON = "ON";
        public const String ONE = "1";
        public const String ONE_ZERO_ZERO = "100";
        public const Char OPEN_BRACE_CHAR = '(';
        /// <summary>
        /// Joins a quantity and a name: "10" + QTY_NAME_SEP + name gives "10@" followed by the
        /// name.
        /// </summary>
        public const String QTY_NAME_SEP = "@";
        public const String QUOTE_SINGLE = "'";
        /// <summary>
        /// A single backslash character; the literal needs two because of C# escaping.
        /// </summary>
        public const String SEPARATOR_BACKSLASH = "\\";
        public const String SEPARATOR_UNDERCODE = "_";
        public const String SEPERATOR = "-";
        public const String SIGN_DOT = ".";
        public const String SIGN_UNDERSCORE = "_";
        public const String SLASH = "/";
        public const Char SPACE_CHAR = ' ';
        public const String SPACE_CHARACTOR = " ";
        public const String STAR = "*";
        public const String STRING_EMPTY = "";
        public const String STR_ERROR = "Error";
        /// <summary>
        /// Flag values for DataView row filters, where a text literal is single-quoted, as in the
        /// basket filter "IsDefault = 'N'".
        /// </summary>
        public const String STR_Filter_No = "N";
        public const String STR_INTCOLNAME = "STR_INTCOLNAME";
        public const String STR_NSE_CURRENCY_SPEED_CONTRACT = "STR_NSE_CURRENCY_SPEED_CONTRACT";
        public const String STR_USRID = "STR_USRID";
        public const String STR_Y = "Y";
        /// <summary>
        /// STR_YES, YES and YES_DISPLAY_VALUE are the word "Yes", while STR_Y is the single letter
        /// "Y", so the two kinds never compare equal.
        /// </summary>
        public const String STR_YES = "Yes";
        public const String STR_Zero_Int = "0";
        public const String StrFilterYes = "Y";
        public const String TRUE_VALUE = "True";
        public const String UNDERSCORE = "_";
        public const String UNDERSCORE_STRING = "_";
        public const String VALUE_BLANK = "";
        public const String VALUE_ZERO = "0";
        /// <summary>
        /// Zero runs of two, three and four characters; "7".PadLeft(4, '0') gives the same text as
        /// VALUE_ZEROZEROZERO + "7", which is "0007".
        /// </summary>
        public const String VALUE_ZEROZERO = "00";
        public const String VALUE_ZEROZEROZERO = "000";
        public const String VALUE_ZEROZEROZEROZERO = "0000";
        /// <summary>
        /// The Char form of "|", for Split(char) on reply fields.
        /// </summary>
        public const Char VBAR_CHAR = '|';
        public const String YES = "Yes";
        public const String YESNO_N = "N";
        public const String YESNO_Y = "Y";
        public const String YES_DISPLAY_VALUE = "Yes";
        public const String YES_VALUE = "Y";
        public const String ZERO = "0";
        public const Char ZERO_CHAR = '0';
        public const String ZERO_STR = "0";
        public const String ZERO_TEXT = "0";
        public const String str_dash = "-";

        /// <summary>
        /// Formats, fonts and colours.
        /// </summary>
        public const String CashFormatPrice = "0.00";
        /// <summary>
        /// Colours are kept as the decimal text of a signed ARGB integer and are passed through
        /// Int32.Parse and Color.FromArgb; both back colours hold the same text, as do both fore
        /// colours.
        /// </summary>
        public const String ConsolidatedMBPBSEBackColor = "-1";
        public const String ConsolidatedMBPBSEForeColor = "-16776961";
        public const String ConsolidatedMBPNSEBackColor = "-1";
        public const String ConsolidatedMBPNSEForeColor = "-16776961";
        /// <summary>
        /// Four decimals, matching Currency_Divisor's four zeros:
        /// 12.3456.ToString(CurrencyFormatPrice) gives "12.3456", and DefaultCurrencyLimitValue is
        /// that format's zero.
        /// </summary>
        public const String CurrencyFormatPrice = "0.0000";
        /// <summary>
        /// HH is the 24-hour clock, so a time at 14:05:09 is written "14:05:09" and not "02:05:09";
        /// LONG_EXPIRY_DATE_FORMAT is the same format.
        /// </summary>
        public const String DATEFORMAT_YMD_HMS = "yyyy-MM-dd HH:mm:ss";
        public const String DATETIME_HHMMSS_FORMAT = "HH:mm:ss";
        public const String DEFAULT_LIMIT_VALUE = "0.00";
        public const String DefaultCurrencyLimitValue = "0.0000";
        /// <summary>
        /// Font family names; DefaultFont, FONT_NAME, FONT_STYLE, INDICES_FONT and INTERACTIVE_FONT
        /// are one family, and FONT_TAHOAMA another.
        /// </summary>
        public const String DefaultFont = "Verdana";
        /// <summary>
        /// MMM is the culture's abbreviated month name, so the text depends on the current culture,
        /// and DateTime.ParseExact must use the same culture to read it back.
        /// </summary>
        public const String EXPIRY_DATE_FORMAT = "dd-MMM-yyyy";
        public const String FONT_NAME = "Verdana";
        public const String FONT_STYLE = "Verdana";
        public const String FONT_TAHOAMA = "Tahoma";
        public const String FORMAT_TIME_24 = "HH:mm:ss";
        public const String INDICES_FONT = "Verdana";
        public const String INTERACTIVE_FONT = "Verdana";
        public const String LONG_EXPIRY_DATE_FORMAT = "yyyy-MM-dd HH:mm:ss";
        public const String MBPBUYBackGroundColor = "-1";
        public const String MBPBUYColor = "-16776961";
        public const String MBPSELLBackGroundColor = "-1";
        public const String MBPSELLColor = "-65536";
        public const String OP_CURRENCY_2DIGIT_FORMAT = "0.00";
        /// <summary>
        /// The 2-digit and 7-digit currency formats show two and seven decimals: 1.5 gives "1.50"
        /// and "1.5000000".
        /// </summary>
        public const String OP_CURRENCY_7DIGIT_FORMAT = "0.0000000";
        /// <summary>
        /// The two lookaheads require at least one digit and at least one letter, and .{6,}
        /// requires six or more characters: "abc123" matches, while "abcdef" (no digit) and "a1b2"
        /// (four characters) do not.
        /// </summary>
        public const String PASSWORD_STR_PATTERN = "^(?=.*[0-9])(?=.*[A-Za-z]).{6,}$";
        /// <summary>
        /// Matches a single digit only: "7" matches and "42" does not. In .NET, $ also matches
        /// before a final "\n", so "7\n" matches too.
        /// </summary>
        public const String RegExNumeric = "^[0-9]$";
        public const String STRING_FORMAT = "STRING_FORMAT";

        /// <summary>
        /// Messages, captions and log texts.
        /// </summary>
        public const String API_EXCEPTION_TAG = "Api exception tag";
        /// <summary>
        /// Readable message and caption texts, shown or logged as they stand.
        /// </summary>
        public const String APPLICATION_TITLE = "Application title";
        public const String CANCEL_CONFIRMATION = "Cancel confirmation";
        public const String CAPTION_NEGATIVE_NETPOSITION = "Caption negative netposition";
        public const String CAPTION_POSITIVE_NETPOSITION = "Caption positive netposition";
        public const String COL_LOGIN_ID = "COL_LOGIN_ID";
        public const String COMMON_ERR_LOCALIZE_ID = "Common localize id";
        public const String DELETE_WARNING_MESSSAGE = "Delete warning messsage";
        public const String ERRORINOPEN = "Errorinopen";
        public const String ERRORINSERTEDQUERYNOTEXECUTED_1 = "Errorinsertedquerynotexecuted 1";
        public const String ERRORINSERTEDQUERYNOTEXECUTED_2 = "Errorinsertedquerynotexecuted 2";
        public const String ERRORINSERTEDQUERY_4 = "Errorinsertedquery 4";
        public const String ERRORINSERTQUERY = "Errorinsertquery";
        public const String ERRORONOPEN = "Erroronopen";
        public const String ERRORONVALUEEXISTENCE_3 = "Erroronvalueexistence 3";
        public const String ERROR_CATCH = "Error catch";
        public const String ERROR_FILLING_SECURITY_DATA = "Error filling security data";
        public const String ERROR_Full_Order_Entry_Exception = "Error full order entry exception";
        public const String ERROR_HEADER = "Error";
        public const String ERROR_IN_CONFIG = "Error in config";
        public const String ERROR_NO_NEGOTIATING_ORDER_SELECTED = "Error no negotiating order selected";
        public const String ERROR_NO_SCRIP_SELECTED = "Error no scrip selected";
        public const String ERROR_NO_SCRIP_SELECTED_OR_NEGOTIATING_INVALID = "Error no scrip selected or negotiating invalid";
        public const String ERROR_OCCURED = "Error occured";
        public const String ERROR_SEARCH_SECURITY = "Error search security";
        public const String ERR_ADDING_DATA = "Adding data";
        public const String ERR_CUSTOM_SORTING = "Custom sorting";
        public const String ERR_LOAD_COLOR_SETTING = "Load color setting";
        public const String ERR_SAVING_INSTRUMENT = "Saving instrument";
        public const String ERR_UNABLE_TO_SAVE_INSTRUMENT = "Unable to save instrument";
        public const String EXPDATE_HEADER = "Expdate header";
        public const String E_USLOGINID = "E_USLOGINID";
        public const String FAILED_DIALOG_CAPTION = "Failed dialog caption";
        public const String FAILED_TO_DELETE_USERDEPOSIT_BY_ID = "Failed to delete userdeposit by id";
        public const String FAILED_TO_DOWNLOAD_INSTRUMENTS = "Failed to download instruments";
        public const String FAILED_TO_FILL_BROKERAGE_DET = "Failed to fill brokerage det";
        public const String FAILED_TO_GET_USERDEPOSIT_IDS = "Failed to get userdeposit ids";
        public const String FAILED_TO_SET_FOCUS_ON_BROKERAGE_FORM = "Failed to set focus on brokerage form";
        public const String FAILUREGETORDERSETTING = "FAILUREGETORDERSETTING";
        public const String FCON_LOG_MSG = "Fcon";
        public const String FENDETIX_ALERT_CAPTION = "Fendetix alert caption";
        /// <summary>
        /// Login status texts: PasswordExpiryIntimation "1", PasswordExpired "2" and FirstTimeLogIn
        /// "3".
        /// </summary>
        public const String FirstTimeLogIn = "3";
        public const String GENERIC_ERROR_MESSAGE = "Generic error";
        public const String HEADER = "Header";
        public const String ID_HEADER = "Id header";
        public const String INVALID_APP_CONFIG_KEY = "Invalid app config key";
        public const String INVALID_CONTRACT_ROLLOVER = "Invalid contract rollover";
        public const String INVALID_SCRIPT_MESSAGE = "Invalid script";
        /// <summary>
        /// A const bool, so every test of it is decided when the caller is compiled.
        /// </summary>
        public const bool IS_MORE_INFO_REQUIRED = false;
        public const String LOGIN_BACK_OFFICE = "LOGIN_BACK_OFFICE";
        public const String LOGIN_FRONT_OFFICE = "LOGIN_FRONT_OFFICE";
        public const String LOGIN_TITLE = "Login title";
        public const String LOG_ERR_IN_SERVER_RESPONSE = "In server response";
        public const String LOG_TEXT_EXCEPTION = "Exception";
        public const String LOG_TEXT_EXCEPTION_ROW_SKIP = "Exception row skip";
        public const String LOG_TEXT_INSERT_QUERY = "Insert query";
        public const String LOG_TEXT_SAVE_ALERT_EXCEPTION = "Save alert exception";
        public const String LogClsIsEmpty_Dft = "Log cls is empty dft";
        public const String LogClsIsEmpty_Mss = "Log cls is empty mss";
        public const String LogOnAddClick = "Log on add click";
        public const String LogOnAddMultipleClick = "Log on add multiple click";
        public const String LogOnAddScriptClick = "Log on add script click";
        public const String LogOnApplyClick = "Log on apply click";
        public const String LogOnCheckBasketName = "Log on check basket name";
        public const String LogOnDeleteUserBasket = "Log on delete user basket";
        public const String LogOnFillBasketName = "Log on fill basket name";
        public const String LogOnInitBasketTable = "Log on init basket table";
        public const String LogOnLoadBasketNames = "Log on load basket names";
        public const String LogOnLoadSymbols = "Log on load symbols";
        public const String LogOnRadioButtonCheckChanged = "Log on radio button check changed";
        public const String LogOnRebalanceTW = "Log on rebalance tw";
        public const String LogOnRefreshTW = "Log on refresh tw";
        public const String LogOnRemoveMultipleClick = "Log on remove multiple click";
        public const String LogOnSaveBasket = "Log on save basket";
        public const String LogOnSaveClick = "Log on save click";
        public const String MARKETINFO_MESSAGE = "Marketinfo";
        public const String MESSAGE_CHANGE = "Change";
        public const String MESSAGE_SECURITY_IS_ADDED = "Security is added";
        public const String MESSAGE_SECURITY_IS_MOD = "Security is mod";
        public const String MESSAGE_STRING_NUMBER = "String number";
        public const String MESSAGE_TAG = "Tag";
        /// <summary>
        /// MSG_2, MSG_3 and PRICE_MSG hold digit texts, not readable messages.
        /// </summary>
        public const String MSG_2 = "2";
        public const String MSG_3 = "3";
        public const String MSG_ALERT_MESSAGE_EMPTY_ALERT_MESSAGE = "Alert empty alert";
        public const String MSG_ENTER_PRICE = "Enter price";
        public const String MSG_ENTER_SERIESCODE = "Enter seriescode";
        public const String MSG_ENTER_VOLUME = "Enter volume";
        public const String MSG_ERROR = "Error";
        public const String MSG_ERRORRECTIFICATION_BUY_CLIENTTYPE = "Errorrectification buy clienttype";
        public const String MSG_ERRORRECTIFICATION_SELL_CLIENTTYPE = "Errorrectification sell clienttype";
        public const String MSG_INVALID_BACKOFFICEID = "Invalid backofficeid";
        public const String MSG_INVALID_ECHANGE = "Invalid echange";
        public const String MSG_INVALID_MARKET = "Invalid market";
        public const String MSG_MSG_INSRUMENT_LIMIT_REACH = "Insrument limit reach";
        public const String MSG_MSG_MARKET_BY_PRICE_ALREADY_OPEN = "Market by price already open";
        public const String MSG_SERIESCODE_INVALID = "Seriescode invalid";
        public const String MSG_TOUCHLINE_FAILURE = "Touchline failure";
        public const String MY_MESSAGEBOX_HEADER = "My messagebox header";
        public const String NO_VOLUME_ERROR_MESSAGE = "No volume error";
        public const String PAGE_LOGON = "PAGE_LOGON";
        public const String PLEASE_CONTACT_SUPPORT = "Please contact support";
        public const String PRICE_MSG = "0";
        public const String PRICE_ZERO_MSG = "Price zero";
        public const String QUANTITY_GREATER_MSG = "Quantity greater";
        public const String QUANTITY_GREATER_MSG_SUFFIX = "Quantity greater suffix";
        public const String QUANTITY_MSG = "Quantity";
        public const String QUANTITY_ZERO_MSG = "Quantity zero";
        public const String REQUIRED_FIELDS_ARE_NOT_FILLED = "Required fields are not filled";
        public const String RW_MULTILEG_ROW_INVALID_SEL = "Rw multileg row invalid sel";
        public const String STRATEGY_ENTRY_ERROR_MESSAGE_PREFIX = "Strategy entry error prefix";
        public const String STRATEGY_ENTRY_SUCCESSFUL_MESSAGE = "Strategy entry successful";
        public const String USERLOGINID = "USERLOGINID";
        public const String WARNING = "Warning";

        /// <summary>
        /// Column, key, screen and request names used by the screens and reports.
        /// </summary>
        public const String ACCESS_BACK_OFFICE = "ACCESS_BACK_OFFICE";
        public const String ACCESS_FRONT_OFFICE = "ACCESS_FRONT_OFFICE";
        public const String ACCOUNT_GENERIC = "ACCOUNT_GENERIC";
        public const String ACCOUNT_PRIVATE = "ACCOUNT_PRIVATE";
        /// <summary>
        /// The id a screen holds for a new record: callers keep it in their Long and Integer id
        /// fields and compare ids with it, so it is a number that no record has.
        /// </summary>
        public const String ADD_MODE = "-1";
        /// <summary>
        /// Begins with "/", so it is appended to a base address that ends without one; a base that
        /// ends with "/" gives a doubled slash.
        /// </summary>
        public const String ADD_MULTILEG_SERVICE = "/AddArbitrageMarketWatchTokens";
        public const String ALTERNATE_ROWS_ON = "ON";
        public const String ALTERNATE_ROWS_ONLY_DRC_MTA = "ALTERNATE_ROWS_ONLY_DRC_MTA";
        /// <summary>
        /// AUTOMATIC_VALUE and MANUAL_VALUE are both "1", as are many other *_VALUE entries below,
        /// so such a value only has meaning together with its own name.
        /// </summary>
        public const String AUTOMATIC = "AUTOMATIC";
        public const String AUTOMATIC_VALUE = "1";
        public const String AXI1 = "AXI1";
        public const String AXI2 = "AXI2";
        public const String BACKOFFICEID = "BACKOFFICEID";
        public const String BACK_OFFICE_ID = "BACK_OFFICE_ID";
        /// <summary>
        /// A relative path with one backslash between its two folder names.
        /// </summary>
        public const String BIN_DEBUG_FOLDER = "bin\\Debug";
        public const String BOLTPlus_VENDOR_CODE = "BOLTPlus_VENDOR_CODE";
        /// <summary>
        /// The broadcast action and mode values are both "1".
        /// </summary>
        public const String BROADCAST_ACTION_VALUE = "1";
        public const String BROADCAST_FIELD_SEPARATOR = "|";
        public const String BROADCAST_MODE_VALUE = "1";
        public const String BROADCAST_PARAM_ACTION = "BROADCAST_PARAM_ACTION";
        public const String BROADCAST_PARAM_MODE = "BROADCAST_PARAM_MODE";
        public const String BROADCAST_PARAM_REQUEST = "BROADCAST_PARAM_REQUEST";
        public const String BROADCAST_THICK_REQUEST = "BROADCAST_THICK_REQUEST";
        public const String BROADCAST_WEB_REQUEST = "BROADCAST_WEB_REQUEST";
        public const String BSEOUTPUTPORTFOLIO_IN_MEMORY_DATA_IS_NOT_UPDATED = "BSEOUTPUTPORTFOLIO_IN_MEMORY_DATA_IS_NOT_UPDATED";
        public const String BSFLAG = "BSFLAG";
        public const String CHAIN_CODE_ALL = "ALL";
        public const String CHANGE_AUTHENTICATION_IMAGE = "CHANGE_AUTHENTICATION_IMAGE";
        public const String CH_PAYOFF = "CH_PAYOFF";
        public const String CLASS_ACCESSING_ORDER_DETAILS = "CLASS_ACCESSING_ORDER_DETAILS";
        public const String COL_BACK_OFFICE_ID = "COL_BACK_OFFICE_ID";
        public const String COL_CDEF = "COL_CDEF";
        public const String COL_FIRST_NAME = "COL_FIRST_NAME";
        public const String COL_LAST_NAME = "COL_LAST_NAME";
        public const String COL_STATUS = "COL_STATUS";
        public const String COL_USER_BANKDETAILS_ACCOUNTNO = "COL_USER_BANKDETAILS_ACCOUNTNO";
        public const String COL_USER_BANKDETAILS_BANKCODE = "COL_USER_BANKDETAILS_BANKCODE";
        public const String COL_USER_BANKDETAILS_STATUSCODE = "COL_USER_BANKDETAILS_STATUSCODE";
        public const String COL_USER_MTM_LIMIT = "COL_USER_MTM_LIMIT";
        public const String COMBOTYPE_VALUE_OP = "1";
        public const String CONFIG_SECURITY_FLAG_KEY = "CONFIG_SECURITY_FLAG_KEY";
        public const String CONTINUOUS_SECURITY_ADMINISTRATOR = "CONTINUOUS_SECURITY_ADMINISTRATOR";
        public const String CONTROL_VALUE = "1";
        public const String COST_OF_CARRY_DEFAULT = "COST_OF_CARRY_DEFAULT";
        public const String COVERAGE_ACTUAL_PRICE = "COVERAGE_ACTUAL_PRICE";
        public const String COVER_BUY_COLTEXT = "COVER_BUY_COLTEXT";
        public const String COVER_MIS_QUANTITY = "COVER_MIS_QUANTITY";
        public const String COVER_MIS_RATE = "COVER_MIS_RATE";
        public const String COVER_NRML_QUANTITY = "COVER_NRML_QUANTITY";
        public const String COVER_NRML_RATE = "COVER_NRML_RATE";
        public const String COVER_SELL_COLTEXT = "COVER_SELL_COLTEXT";
        public const String CP_CODE_DB = "CP_CODE_DB";
        public const String CTCI_TOK = "CTCI_TOK";
        public const String DEFAULT_BO_PARENT_SCREEN = "DEFAULT_BO_PARENT_SCREEN";
        public const String DEFAULT_STATISTICS = "DEFAULT_STATISTICS";
        public const String DISCVOL = "DISCVOL";
        public const String DefaultSubUserDetail = "DefaultSubUserDetail";
        public const String EBROKER_DEST = "EBROKER_DEST";
        public const String EXCHG = "EXCHG";
        public const String EXPDATE = "EXPDATE";
        public const String EXPIRY_DATE_COLUMN = "EXPIRY_DATE_COLUMN";
        public const String EXP_OUT_OF_RANGE = "EXP_OUT_OF_RANGE";
        public const String E_ACCESSCODE = "E_ACCESSCODE";
        public const String E_USCONFPSWD = "E_USCONFPSWD";
        public const String E_USNEWPSWD = "E_USNEWPSWD";
        public const String FASTRADE = "FASTRADE";
        public const String FASTTRADE_KEY_IDENTIFIER = "FASTTRADE_KEY_IDENTIFIER";
        /// <summary>
        /// "0" is the any-value filter, matching the 0 of the ALL ids of the exchange and market
        /// lists.
        /// </summary>
        public const String FILTER_ANY_VALUE = "0";
        public const String FILTER_ORDERBOOK_BY_INSTRUMENT = "FILTER_ORDERBOOK_BY_INSTRUMENT";
        public const String FIXED_VALUE_NOTEQUALTO = "1";
        public const String FMODE_FASTTRADE = "FMODE_FASTTRADE";
        public const String FNO_FUTURE_GROUP_ID = "FNO_FUTURE_GROUP_ID";
        public const String FNO_OPTIONS_GROUP_ID = "FNO_OPTIONS_GROUP_ID";
        public const String FN_CORESEC = "FN_CORESEC";
        public const String FN_FOURTHVALUES = "FN_FOURTHVALUES";
        public const String FN_NETPOSITION = "FN_NETPOSITION";
        public const String FN_QUANTITY_STATUS = "FN_QUANTITY_STATUS";
        public const String FN_TOTAL_AMOUNT = "FN_TOTAL_AMOUNT";
        public const String FN_UETVALUESEQUENCE = "FN_UETVALUESEQUENCE";
        public const String FORMTOOL_BULK_VALUE_UPDATE = "1";
        public const String FORM_NAME_CONTRACT_NCDEX = "FORM_NAME_CONTRACT_NCDEX";
        public const String FORM_NAME_SECURITY_DETAILS = "FORM_NAME_SECURITY_DETAILS";
        /// <summary>The beginnings of the NCDEX instrument types that are delivered (futures) and exercised (options).</summary>
        public const String FOR_DELIVERY_CODE = "FUT";
        /// <summary>
        /// Prefix tests on instrument types: "FUTURE_INDEX".StartsWith(FOR_DELIVERY_CODE) is true.
        /// INS_COMMODITY_OPTION ("OPTFUT") starts with FOR_EXERCISE_CODE but not with
        /// FOR_DELIVERY_CODE, though Contains("FUT") is true for it, so a Contains test would also
        /// count it as a future.
        /// </summary>
        public const String FOR_EXERCISE_CODE = "OPT";
        public const String FrmNetPosition = "FrmNetPosition";
        public const String FrmNetPosition_TradeWise = "FrmNetPosition_TradeWise";
        public const String GENERAL_STR = "GENERAL_STR";
        public const String GET_VALUES_OF_CONTRACT = "GET_VALUES_OF_CONTRACT";
        public const String GRAPH_CONTROLCALL = "GRAPH_CONTROLCALL";
        public const String GRAPH_CONTROLCALL1 = "GRAPH_CONTROLCALL1";
        public const String GRAPH_CONTROLPLUS = "GRAPH_CONTROLPLUS";
        public const String GRAPH_CONTROLPLUS1 = "GRAPH_CONTROLPLUS1";
        public const String GRAPH_DELTA = "GRAPH_DELTA";
        public const String GRAPH_GAMMA = "GRAPH_GAMMA";
        public const String GRAPH_PAYOUTCALL = "GRAPH_PAYOUTCALL";
        public const String GRAPH_PAYOUTCALL1 = "GRAPH_PAYOUTCALL1";
        public const String GRAPH_PAYOUTCALL3 = "GRAPH_PAYOUTCALL3";
        public const String GRAPH_PUTDELTA = "GRAPH_PUTDELTA";
        public const String GRAPH_PUTGAMMA = "GRAPH_PUTGAMMA";
        public const String GRAPH_PUTRHO = "GRAPH_PUTRHO";
        public const String GRAPH_PUTTHETA = "GRAPH_PUTTHETA";
        public const String GRAPH_PUTVEGA = "GRAPH_PUTVEGA";
        public const String GRAPH_RHO = "GRAPH_RHO";
        public const String GRAPH_THETA = "GRAPH_THETA";
        public const String GRAPH_VEGA = "GRAPH_VEGA";
        public const String GRID_EXCHANGE_COLUMN = "GRID_EXCHANGE_COLUMN";
        public const String GRID_TICKS_COLUMN = "GRID_TICKS_COLUMN";
        public const String GRID_TICKS_STRING = "GRID_TICKS_STRING";
        public const String GRID_TOKEN_COLUMN = "GRID_TOKEN_COLUMN";
        public const String GUITAGFORNSESOURCE = "GUITAGFORNSESOURCE";
        public const String GreatorThen = "GreatorThen";
        public const String GreatorThenEqualTo = "GreatorThenEqualTo";
        public const String INCLUDES_DECIMAL_FOUR_TIMES = "INCLUDES_DECIMAL_FOUR_TIMES";
        public const String INCLUDES_DECIMAL_POINT = "INCLUDES_DECIMAL_POINT";
        public const String INCLUDES_DECIMAL_THRICE = "INCLUDES_DECIMAL_THRICE";
        public const String INCLUDES_DECIMAL_TWICE = "INCLUDES_DECIMAL_TWICE";
        public const String INDICATOR = "INDICATOR";
        /// <summary>
        /// Holds its leading dot, like SQL_DB_FILE_EXT.
        /// </summary>
        public const String INI_EXTENSION = ".ini";
        public const String INTERACTIVE = "INTERACTIVE";
        public const String INTERNAL_BACKOFFICE_ID_DB = "INTERNAL_BACKOFFICE_ID_DB";
        public const String ISMINIMUMQTYCHG = "ISMINIMUMQTYCHG";
        public const String IS_DEFAULT = "IS_DEFAULT";
        public const String IS_NEW_ORDER = "IS_NEW_ORDER";
        public const String IS_SAVED = "IS_SAVED";
        public const String JMCP_VALUE = "1";
        public const String LBL_DISCLOSED_VOLUME_LOT = "LBL_DISCLOSED_VOLUME_LOT";
        public const String LBL_RUPEES = "LBL_RUPEES";
        public const String LINK_CORPORATE_ACTION = "LINK_CORPORATE_ACTION";
        public const String LINK_CORPORATE_ANNOUNCEMENT = "LINK_CORPORATE_ANNOUNCEMENT";
        public const String LINK_CORPORATE_BOARD_MEETING = "LINK_CORPORATE_BOARD_MEETING";
        public const String LINK_CORPORATE_INFO = "LINK_CORPORATE_INFO";
        public const String LINK_HISTORICAL_CORP_ANNOUNCEMENT = "LINK_HISTORICAL_CORP_ANNOUNCEMENT";
        public const String LINK_INSIDER_TRADING = "LINK_INSIDER_TRADING";
        public const String LIST_LICENCE_USERS = "LIST_LICENCE_USERS";
        public const String LOW = "LOW";
        public const String LPSH = "LPSH";
        /// <summary>
        /// User levels: light 1 and trader 2.
        /// </summary>
        public const String LightUserLevel = "1";
        public const String MANUAL_VALUE = "1";
        public const String MCX_VENDOR_CODE_BOLTPlus = "MCX_VENDOR_CODE_BOLTPlus";
        public const String MENU_ITEM_CASH = "MENU_ITEM_CASH";
        public const String MOBILE_FLG = "MOBILE_FLG";
        public const String MOBILE_TYPE = "MOBILE_TYPE";
        public const String MODIFY_ORDER = "MODIFY_ORDER";
        public const String MODULE_NAME_SEARCH_BROKERBANK = "MODULE_NAME_SEARCH_BROKERBANK";
        public const String MODULE_ORDER_SETTINGS = "MODULE_ORDER_SETTINGS";
        public const String MTM_OVER_VALUE = "1";
        public const String MTM_OVER_VALUE_CAL = "2";
        public const String MTM_OVER_VALUE_NRML = "3";
        /// <summary>
        /// Holds a text that differs from its name (no underscores), so the name cannot be used to
        /// guess its value.
        /// </summary>
        public const String MULTILEG_ENTRY_CONTROL_ = "MULTILEGORDERENTRYCONTROL";
        public const String MULTI_PARTICIPANT_CHK_ENABLED = "Y";
        // The pro-client arrow of the auction order screens: shown for the user, and chosen.
        public static bool ISPROARROW_USER_ENABLED;
        /// <summary>
        /// Static bools start false, and a value set by any screen is seen by every other screen in
        /// the process until it is set again.
        /// </summary>
        public static bool ISPROARROW_SELECTED_ARROWENABLED;
        public const String MW_COLUMNS_NAME = "MW_COLUMNS_NAME";
        public const String MW_COLUMN_FORMULA_FIELD_ID = "MW_COLUMN_FORMULA_FIELD_ID";
        public const String MW_COLUMN_IS_FREEZE = "MW_COLUMN_IS_FREEZE";
        public const String MW_COLUMN_IS_VISIBLE = "MW_COLUMN_IS_VISIBLE";
        public const String MW_COLUMN_NAME = "MW_COLUMN_NAME";
        public const String MW_COLUMN_ORDER = "MW_COLUMN_ORDER";
        public const String MW_COLUMN_POSITION = "MW_COLUMN_POSITION";
        public const String MW_COLUMN_PRE_FREEZE_ORDER = "MW_COLUMN_PRE_FREEZE_ORDER";
        public const String MW_COLUMN_WIDTH = "MW_COLUMN_WIDTH";
        /// <summary>
        /// A file dialog filter is label|pattern pairs joined by "|": this shows "CSV files
        /// (*.csv)" and lists files that match *.csv.
        /// </summary>
        public const String MW_EXPORT_FILE_FILTER = "CSV files (*.csv)|*.csv";
        public const String MW_INSTRUMENTS_NAME = "MW_INSTRUMENTS_NAME";
        public const String MW_INSTRUMENT_EXCHANGE = "MW_INSTRUMENT_EXCHANGE";
        public const String MW_INSTRUMENT_MARKETID = "MW_INSTRUMENT_MARKETID";
        public const String MW_INSTRUMENT_NAME = "MW_INSTRUMENT_NAME";
        public const String MW_INSTRUMENT_POSITION = "MW_INSTRUMENT_POSITION";
        public const String MW_INSTRUMENT_TOKEN = "MW_INSTRUMENT_TOKEN";
        public const String MW_IS_TEMP_MW = "MW_IS_TEMP_MW";
        public const String MW_TEMP_MW_FIELD1 = "MW_TEMP_MW_FIELD1";
        public const String MW_TEMP_MW_FIELD2 = "MW_TEMP_MW_FIELD2";
        public const String MW_TEMP_MW_NAME = "MW_TEMP_MW_NAME";
        public const String MW_TEMP_MW_SEGMENTID = "MW_TEMP_MW_SEGMENTID";
        public const String MW_TEMP_MW_TYPE = "MW_TEMP_MW_TYPE";
        public const String MY_FETCH_SPOT_PRICE_REC = "MY_FETCH_SPOT_PRICE_REC";
        public const String NCDEX_VENDOR_CODE = "NCDEX_VENDOR_CODE";
        public const String NCX = "NCX";
        /// <summary>
        /// NEGATIVE_FLAG, NEGATIVE_FLAGYES and NEGATIVE_FLAG_YES all hold "Y".
        /// </summary>
        public const String NEGATIVE_FLAG = "Y";
        public const String NEGATIVE_FLAGYES = "Y";
        public const String NEGATIVE_FLAG_YES = "Y";
        public const String NETMTMPL = "NETMTMPL";
        public const String NETMTMPL_UPDATE_FROM_QUOTES = "NETMTMPL_UPDATE_FROM_QUOTES";
        public const String NETPOSITION_GRID = "NETPOSITION_GRID";
        public const String NET_COVER_QTY_COLUMN = "NET_COVER_QTY_COLUMN";
        public const String NET_COVER_VALUE_COLUMN = "1";
        public const String NET_COVER_VALUE_NRML_COLUMN = "2";
        public const String NET_POSITION_BO_ID = "NET_POSITION_BO_ID";
        public const String NET_QTY_COLUMN = "NET_QTY_COLUMN";
        public const String NET_QTY_SP1_COLUMN = "NET_QTY_SP1_COLUMN";
        public const String NET_QTY_VALUE_COLUMN = "1";
        public const String NEW_ROW = "NEW_ROW";
        /// <summary>No text: an empty box, a filter left unset.</summary>
        public const String NONE = "";
        /// <summary>
        /// "0", whereas NONE above is ""; a filter left unset and a zero id are therefore different
        /// values.
        /// </summary>
        public const String NONE_VALUE = "0";
        public const String NOT_AVILABLE = "NA";
        public const String NO_RECORD_FOUND = "NO_RECORD_FOUND";
        public const String NSE_CODE = "NSE_CODE";
        public const String NSE_FOW_VENDOR_CODE = "NSE_FOW_VENDOR_CODE";
        public const String NSE_VENDOR_CODE = "NSE_VENDOR_CODE";
        public const String ORDI = "ORDI";
        public const String OUTSTANDING_REPORT = "OUTSTANDING_REPORT";
        public const String OrderBook = "OrderBook";
        public const String OrderTypeCap = "OrderTypeCap";
        public const String OrderWindowString = "OrderWindowString";
        public const String OwnFilter_All = "ALL";
        public const String OwnFilter_Selected = "OwnFilter_Selected";
        public const String PARAMETER_SEARCH_TYPE = "PARAMETER_SEARCH_TYPE";
        public const String PARAMETER_SEARCH_VALUE = "1";
        public const String PARTICIPANT_CODE_QUERY = "PARTICIPANT_CODE_QUERY";
        public const String PARTY_ID_USER = "PARTY_ID_USER";
        public const String PLACE_ORDER = "PLACE_ORDER";
        public const String PLUSONLINE = "PLUSONLINE";
        public const String PRICETYPE = "PRICETYPE";
        public const String PROGRAM_CODE_ONE = "1";
        public const String PROGRAM_CODE_ZERO = "0";
        public const String PR_INTRADY_VALUE = "1";
        public const String PSEUDO_JMCP = "PSEUDO_JMCP";
        /// <summary>
        /// The same login status texts as FirstTimeLogIn's family, "2" and "1".
        /// </summary>
        public const String PasswordExpired = "2";
        public const String PasswordExpiryIntimation = "1";
        public const String PickfromDefSet = "PickfromDefSet";
        public const String PickfromDervMktWatch = "PickfromDervMktWatch";
        public const String PickfromMktWatch = "PickfromMktWatch";
        public const String QUANTITY = "QUANTITY";
        public const String QUANTITY_BLANK = "";
        public const String RECONNECT_DISABLE_TIME = "RECONNECT_DISABLE_TIME";
        public const String REGULAR_BUY_COLTEXT = "REGULAR_BUY_COLTEXT";
        public const String REGULAR_SELL_COLTEXT = "REGULAR_SELL_COLTEXT";
        public const String REPORTS_USER_BANKDETAILS_SUBUSER = "REPORTS_USER_BANKDETAILS_SUBUSER";
        public const String REPORT_BROKER_BANK_NOT_FOUND = "REPORT_BROKER_BANK_NOT_FOUND";
        public const String REQUEST_FUTURE_EXPIRY = "REQUEST_FUTURE_EXPIRY";
        public const String REQUEST_REPORTS_USERBANKDETAILS = "REQUEST_REPORTS_USERBANKDETAILS";
        public const String REQ_CONTRACT_ORDER = "REQ_CONTRACT_ORDER";
        public const String REQ_CONTRACT_ORDER_MOD = "REQ_CONTRACT_ORDER_MOD";
        public const String REVERSAL_KEY_IDENTIFIER = "REVERSAL_KEY_IDENTIFIER";
        public const String ROLLOVER_ACTION = "ROLLOVER_ACTION";
        public const String RT_VALUE = "1";
        public const String RW_MULTILEG_ROW = "RW_MULTILEG_ROW";
        public const String SCREEN_ID = "SCREEN_ID";
        public const String SCREEN_OPTION_CENTER = "SCREEN_OPTION_CENTER";
        public const String SCREEN_OPTION_INDEX_AUTOFFORDER = "SCREEN_OPTION_INDEX_AUTOFFORDER";
        public const String SCREEN_OPTION_NO = "N";
        public const String SCREEN_OPTION_YES = "Y";
        public const String SEARCH_STRING = "SEARCH_STRING";
        public const String SECURITY_ADMIN_TEXT_BOX_ID_NAME = "SECURITY_ADMIN_TEXT_BOX_ID_NAME";
        public const String SECURITY_ADMIN_TEXT_BOX_NAME_NAME = "SECURITY_ADMIN_TEXT_BOX_NAME_NAME";
        public const String SECURITY_FLAG_KEY = "SECURITY_FLAG_KEY";
        public const String SECURITY_FLAG_VALUE = "Y";
        public const String SERVLET_SAVE_CPCODE = "SERVLET_SAVE_CPCODE";
        public const String SERVLET_USER_SEARCH_CNT_NO_REC_MOR_DATA = "SERVLET_USER_SEARCH_CNT_NO_REC_MOR_DATA";
        public const String SERVLET_VIEW_CPCODE = "SERVLET_VIEW_CPCODE";
        public const String SHOWUSEFULLINSIDEWINDOWS = "SHOWUSEFULLINSIDEWINDOWS";
        public const String SLCT = "SLCT";
        public const String SLKID = "SLKID";
        public const String SPLM = "SPLM";
        public const String STATUS_CLOSE = "CLOSE";
        /// <summary>
        /// All six STATUS_*_VALUE ids are "1", so market statuses are told apart by their texts
        /// (CLOSE, OPEN and so on), not by these values.
        /// </summary>
        public const String STATUS_CLOSE_VALUE = "1";
        public const String STATUS_DAYEND = "DAYEND";
        public const String STATUS_DAYEND_VALUE = "1";
        public const String STATUS_OPEN = "OPEN";
        public const String STATUS_OPENING = "OPENING";
        public const String STATUS_OPENING_VALUE = "1";
        public const String STATUS_OPEN_VALUE = "1";
        public const String STATUS_POSTCLOSE = "POSTCLOSE";
        public const String STATUS_POSTCLOSE_VALUE = "1";
        public const String STATUS_PREOPEN = "PREOPEN";
        public const String STATUS_PREOPEN_VALUE = "1";
        public const String STRING_AND = " AND ";
        public const String STRING_CONDITION = "STRING_CONDITION";
        public const String SUBMIT_NEW = "SUBMIT_NEW";
        public const String SUBUSER = "SUBUSER";
        public const String SUB_USER_BACKOFFICE_ID_DB = "SUB_USER_BACKOFFICE_ID_DB";
        public const String SUB_USER_ID = "SUB_USER_ID";
        public const String SUCSSESFULLY_TAGGING_WITH_GUI = "Sucssesfully tagging with gui";
        public const String SmallerThen = "SmallerThen";
        public const String SmallerThenEqualTo = "SmallerThenEqualTo";
        public const String SubScript = "S";
        public const String T2_VALUE = "1";
        public const String TEXT = "TEXT";
        /// <summary>
        /// A file name with its extension and no folder part.
        /// </summary>
        public const String THEME_FILE = "Theme.xml";
        public const String THREAD_NAME_ADD_ARBITRAGE_WATCH = "THREAD_NAME_ADD_ARBITRAGE_WATCH";
        public const String TOP_20_LOSER_IS_ANY_EXCHANGE_SELECTED = "TOP_20_LOSER_IS_ANY_EXCHANGE_SELECTED";
        public const String TOP_20_LOSER_IS_ANY_SERIES_SELECTED = "TOP_20_LOSER_IS_ANY_SERIES_SELECTED";
        public const String TRADEBOOK_GRID = "TRADEBOOK_GRID";
        public const String TRADING_RIGHTS_USERS_RIGHT_DISABLED = "N";
        public const String TRADING_RIGHTS_USERS_RIGHT_ENABLED = "Y";
        public const String TRANSACTION_TYPE = "TRANSACTION_TYPE";
        public const String TRANSFER_INSTITUTION_POSITION = "TRANSFER_INSTITUTION_POSITION";
        public const String TRIGGERPRICE = "TRIGGERPRICE";
        public const String TSW_TEMP_MW = "TSW_TEMP_MW";
        /// <summary>
        /// Another name for "~", the record separator.
        /// </summary>
        public const String TildeSymbol = "~";
        public const String TradeWindowString = "TradeWindowString";
        public const String TraderLevel = "2";
        public const String UNDEFINED = "UNDEFINED";
        public const String USERID_TAG = "USERID_TAG";
        public const String USE_VENDOR_CODE = "USE_VENDOR_CODE";
        public const String UserId = "UserId";
        public const String VALIDITY_7 = "VALIDITY_7";
        public const String VERSION = "VERSION";
        public const String WIZARD = "WIZARD";
        public const String XT_VALUE = "1";
        public const String ZALVITRO_BANKEX_DETAIL = "ZALVITRO_BANKEX_DETAIL";
        public const String ZALVITRO_CODE = "ZALVITRO_CODE";
        public const String ZALVITRO_IDXFUTURE = "ZALVITRO_IDXFUTURE";
        public const String ZALVITRO_VENDOR_CODE = "ZALVITRO_VENDOR_CODE";
        public const String cmbBuySellValue = "cmbBuySellValue";
        public const String f_BackOfficeID = "f_BackOfficeID";
        public const String f_CPCode = "f_CPCode";
        public const String f_CPDescription = "f_CPDescription";
        public const String f_DefaultCpCode = "f_DefaultCpCode";
        public const String f_ExchangeId = "f_ExchangeId";
        public const String f_MarketId = "f_MarketId";
        public const String f_ReservedByte = "f_ReservedByte";

        /// <summary>
        /// Names the contract margin screen (035 ContractMargin) reads: its optional amount tag, the
        /// "no value" of a strike or option type, the request parameter text it builds
        /// (SERVLET_PARAMETER, names joined by FILE_COLUMN_DELIMITER, SERVLET_QUERY_DELIMETER, values),
        /// the method the contract search hands its pick to, and the texts of its combos.
        /// </summary>
        public const String AMOUNT_OPTIONAL_TAG = "AMOUNT_OPTIONAL";
        /// <summary>
        /// NA_VAL and NO_VAL both hold "NA", as SNA does, so a strike or option type of "NA"
        /// matches either.
        /// </summary>
        public const String NA_VAL = "NA";
        public const String NO_VAL = "NA";
        public const String NUMBER_SEPERATOR = ".";
        public const String FILE_COLUMN_DELIMITER = ",";
        /// <summary>
        /// The parameter text opens with "{", then the names joined by FILE_COLUMN_DELIMITER, then
        /// "}", then the values: with names A and B, String.Join(",", names) gives "A,B", and the
        /// text begins "{A,B}".
        /// </summary>
        public const String SERVLET_PARAMETER = "{";
        public const String SERVLET_QUERY_DELIMETER = "}";
        /// <summary>
        /// "OPTFUT" starts with "OPT", so a StartsWith(FOR_EXERCISE_CODE) test counts it as an
        /// option.
        /// </summary>
        public const String INS_COMMODITY_OPTION = "OPTFUT";
        /// <summary>
        /// A combo whose Text equals this has no real choice yet.
        /// </summary>
        public const String MyComboBoxDefaultText = "--Select--";
        public const String SEGMENT_ALL = "ALL";
        /// <summary>
        /// A method name kept as plain text, which the compiler does not check: renaming
        /// ContractSearchFinished without changing this text stops the two from matching.
        /// </summary>
        public const String frmSearchContracts_WHATtoDO = "ContractSearchFinished";

        /// <summary>
        /// True only while the forms designer hosts a screen, which then reaches no server: the
        /// trading rights list tests it before it takes its data access object.
        /// </summary>
        public static bool GetStaticConnectionStringFlag
        {
            // Reads LicenseManager.UsageMode on every get rather than caching it; at run time the
            // mode is Runtime, so the property is false.
            get { return System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime; }
        }

        /// <summary>
        /// Names of the 31 columns of an order-entry settings row, in column order. Positions 0 to 2
        /// are the code, description and value that OrdSettingParamsCode names.
        /// </summary>
        public static String[] OrdSettingParams = BuildOrdSettingParams();

        /// <summary>
        /// Runs once, while the class's static fields are initialised, and uses only locals, so its
        /// order among the other initialisers does not matter. OrdSettingParams stays a public
        /// static array that any code may replace or change entry by entry.
        /// </summary>
        private static String[] BuildOrdSettingParams()
        {
            // 31 slots, one per settings column; OrdSettingParamsCode.DisplayCancelMessage is 30,
            // so with fewer slots reading that position throws IndexOutOfRangeException.
            String[] names = new String[31];
            names[0] = "SETTING_CODE";
            names[1] = "SETTING_DESC";
            names[2] = "SETTING_VALUE";
            // Starts at 3 so the three fixed names at 0, 1 and 2 are kept; it ends at Length - 1,
            // 30.
            for (int i = 3; i < names.Length; i++)
            {
                // Each remaining slot gets its position in its name: names[3] is "SETTING_3" and
                // names[30] is "SETTING_30".
                names[i] = "SETTING_" + i;
            }
            // For example OrdSettingParams[(int)OrdSettingParamsCode.VALUE] is "SETTING_VALUE",
            // and OrdSettingParams[30] is "SETTING_30".
            return names;
        }

        /// <summary>
        /// Positions in an order-entry settings row. DisplayCancelMessage is the last column.
        /// </summary>
        public enum OrdSettingParamsCode
        {
            /// <summary>
            /// Cast to int to index OrdSettingParams or a settings row; positions 3 to 29 have no
            /// member here.
            /// </summary>
            CODE = 0,
            DESC = 1,
            VALUE = 2,
            /// <summary>
            /// Equal to the last index of a 31-column row, so it must change if the column count
            /// does.
            /// </summary>
            DisplayCancelMessage = 30,
        }

        /// <summary>
        /// The product the login is for, as the login reply tells it.
        /// </summary>
        public enum ProductInfo
        {
            /// <summary>
            /// Values are implicit: Basic 0, WebTrade 1, FastTrade 2, BoltPlus 3. Reordering the
            /// members renumbers them, which changes any stored or compared number.
            /// </summary>
            Basic,
            WebTrade,
            FastTrade,
            BoltPlus,
        }

        /// <summary>
        /// The key map sets a user can choose. The name is the key map file name.
        /// </summary>
        public enum KeyMaaping
        {
            /// <summary>
            /// Default is 0 and Custom is 1; ToString() gives "Default" or "Custom", and Enum.Parse
            /// reads those names back.
            /// </summary>
            Default,
            Custom,
        }

        /// <summary>
        /// The multi-leg market watch's cells (027 MWRef, MWRow): the text of a cell with nothing
        /// to show, the instrument-type parts that mark options (implied volatility worked out)
        /// and currency contracts, the separator of a leg's token/exchange/market key (the same
        /// as the market watch's key separator), the broadcast's field separator, and log texts.
        /// </summary>
        public const String CALC_EMPTY_CELLS = "-";
        /// <summary>
        /// Tested as parts of the instrument type: "OPTION_INDEX".Contains(BFO_EXCH) is true, and
        /// so is "COMMODITY_OPTION".Contains(BFO_EXCH), where StartsWith would be false.
        /// </summary>
        public const String BFO_EXCH = "OPT";
        public const String CDS_EXCH = "CUR";
        /// <summary>
        /// The same "^" as TKN_SPLITTER, so one leg key splits with either.
        /// </summary>
        public const String DATA_DELIMITER = "^";
        public const String FIELD_DELIMITER = "|";
        /// <summary>
        /// Starts with a space and is wrapped in brackets so it follows a message directly:
        /// "Failed" + it gives "Failed (while making a market watch row)".
        /// </summary>
        public const String ERROR_AT_ROW_CONSTRUCTION = " (while making a market watch row)";
        /// <summary>
        /// These log prefixes end in ": ", so an exception's message is appended straight after
        /// them, as in LOG_ERROR_MW + ex.Message.
        /// </summary>
        public const String LOG_ERROR_MW = "Market watch: ";
        public const String LOG_IV_CALCULATION_ERROR = "Implied volatility not worked out: ";
        public const String LOG_SOCKET_EXCEPTION_MSG = "Broadcast not read: ";
    }

    /// <summary>
    /// The codes of the broadcasts, the text before a broadcast's first separator: a contract's
    /// market watch fields, and its open interest.
    /// </summary>
    public static partial class MessageIdentifiers
    {
        /// <summary>
        /// Matched against the text before the first "|": "61|…".Split('|')[0] is "61", which
        /// matches the market watch code; the numeric codes 60, 61, 69, 70, 72 and 82 are distinct.
        /// </summary>
        public const String MESSAGE_MARKET_WATCH_TEXT = "61";
        public const String MESSAGE_OPEN_INTEREST_TEXT = "70";
        /// <summary>A contract's market depth (market by price), and a concise index value.</summary>
        public const String MESSAGE_MARKET_BY_PRICE_TEXT = "60";
        /// <summary>
        /// Concise index broadcasts have their own code, 69, apart from MESSAGE_INDEX_TEXT's 72, so
        /// the two are read separately.
        /// </summary>
        public const String MESSAGE_Concise_Index = "69";
        /// <summary>An index value (the direct feed's code).</summary>
        public const String MESSAGE_INDEX_TEXT = "72";
        /// <summary>
        /// The order stream's code as the local store's message reader knows it (the trade
        /// stream's is beside the order books' constants), and the net position records' code 82
        /// that the net position book is turned into.
        /// </summary>
        public const String MESSAGE_ORDER_STREAM = "O";
        public const String MESSAGE_MARGIN_POSITION = "82";
        /// <summary>Codes the code names no value for: each stands for itself.</summary>
        public const String MESSAGE_LOGOUT_TEXT = "MESSAGE_LOGOUT_TEXT";
        /// <summary>
        /// Holds its own name, as its neighbours do, so a broadcast matches it only if its first
        /// field is exactly that text.
        /// </summary>
        public const String MESSAGE_CODE_ADMIN = "MESSAGE_CODE_ADMIN";
        public const String MESSAGE_ADMIN_STREAM = "MESSAGE_ADMIN_STREAM";
        public const String MARKET_WISE_PRICE_BAND_MESSAGE = "MARKET_WISE_PRICE_BAND_MESSAGE";
        public const String FO_MARKET_WISE_OPEN_HIGH_LOW_CLOSE_MESSAGE = "FO_MARKET_WISE_OPEN_HIGH_LOW_CLOSE_MESSAGE";
        public const String MARKET_SPECIFIC_MESSAGE = "MARKET_SPECIFIC_MESSAGE";
        public const String USER_DEPOSIT_CHANGED = "USER_DEPOSIT_CHANGED";
        public const String USER_DEPOSIT_REMOVED = "USER_DEPOSIT_REMOVED";
    }
}
