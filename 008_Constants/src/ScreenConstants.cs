/*
 * Gathers client mode codes, page paths, request parameter and attribute names, screen request
 * names, and the names or ids by which screens are opened, all as public static fields and
 * constants read through the class. The market statistics part also holds the text pieces for a
 * data source string. Nothing is stored per instance.
 */
using System;

namespace Constants
{

	/// <summary>
	/// ScreenConstants - Constants used in Screens
	/// </summary>
	public class ScreenConstants
	{
		
		/// <summary>
		/// ScreenConstants constructor.
		/// </summary>
		public ScreenConstants()
		{
		}

		/// <summary>
		/// The three modes are numbered 1 to 3 with no 0, so an int field left at its default of 0
		/// matches none of them.
		/// </summary>
		public static int MODE_THICK_CLIENT = 1;
		public static int MODE_THIN_CLIENT = 2;
		public static int MODE_MOBILE = 3;
		
		/// <summary>
		/// These are the same three paths and values as in RmsConstants, but held in separate
		/// fields, so an edit in one class does not reach the other.
		/// </summary>
		public static String WEBAPPPATH = "/MIMansion/pages";
		public static String JSPATH = "/jsp";
		public static String CSSPATH = "/jsp";

		public static string PARAMROWCOUNT = "rows";

		/// <summary>
		/// All three forms read their record id from the same "id" parameter, while each keeps its
		/// own bean and list attribute names.
		/// </summary>
		public static string PARAMSCREENID = "id";
		public static string ATTRIBUTESCREENBEAN = "screenbean";
		public static string ATTRIBUTESCREENS = "screens";

		public static string PARAMSCREENFIELDID = "id";
		public static string ATTRIBUTESCREENFIELDBEAN = "screenfieldbean";
		public static string ATTRIBUTESCREENFIELDS = "screenfields";

		public static string PARAMUSERSCREENFIELDID = "id";
		public static string ATTRIBUTEUSERSCREENFIELDBEAN = "userscreenfieldbean";
		public static string ATTRIBUTEUSERSCREENFIELDS = "userscreenfields";
		/// <summary>
		/// "scrid" here is also the key that ScreenFieldBean.f_ScrId uses, so both classes name
		/// that value alike.
		/// </summary>
		public static string PARAMUSERSCREENFIELDUSID = "usid";
		public static string PARAMUSERSCREENFIELDMODEID = "modeid";
		public static string PARAMUSERSCREENFIELDSCRID = "scrid";
		public static string PARAMUSERSCREENFIELDSFID = "sfid";

		/// <summary>
		/// Request names come in plain, Pre and plural forms, such as EditScreen, PreEditScreen and
		/// EditScreens. The values equal the words of the field names with the underscores removed.
		/// </summary>
		public static string URL_ADD_SCREEN = "AddScreen";
		public static string URL_ADD_SCREEN_FIELD = "AddScreenField";
		public static string URL_ADD_USER_SCREEN_FIELD = "AddUserScreenField";
		public static string URL_DELETE_SCREEN = "DeleteScreen";
		public static string URL_DELETE_SCREEN_FIELD = "DeleteScreenField";
		public static string URL_DELETE_USER_SCREEN_FIELD = "DeleteUserScreenField";
		public static string URL_EDIT_SCREEN = "EditScreen";
		public static string URL_EDIT_SCREEN_FIELD = "EditScreenField";
		public static string URL_EDIT_SCREEN_FIELDS = "EditScreenFields";
		public static string URL_EDIT_SCREENS = "EditScreens";
		public static string URL_EDIT_USER_SCREEN_FIELD = "EditUserScreenField";
		public static string URL_EDIT_USER_SCREEN_FIELDS = "EditUserScreenFields";
		public static string URL_LIST_SCREEN = "ListScreen";
		public static string URL_LIST_SCREEN_FIELD = "ListScreenField";
		public static string URL_LIST_USER_SCREEN_FIELD = "ListUserScreenField";
		public static string URL_PRE_ADD_SCREEN = "PreAddScreen";
		public static string URL_PRE_ADD_SCREEN_FIELD = "PreAddScreenField";
		public static string URL_PRE_ADD_USER_SCREEN_FIELD = "PreAddUserScreenField";
		public static string URL_PRE_EDIT_SCREEN = "PreEditScreen";
		public static string URL_PRE_EDIT_SCREEN_FIELD = "PreEditScreenField";
		public static string URL_PRE_EDIT_SCREEN_FIELDS = "PreEditScreenFields";
		public static string URL_PRE_EDIT_SCREENS = "PreEditScreens";
		public static string URL_PRE_EDIT_USER_SCREEN_FIELD = "PreEditUserScreenField";
		public static string URL_PRE_EDIT_USER_SCREEN_FIELDS = "PreEditUserScreenFields";
		public static string URL_VIEW_SCREEN = "ViewScreen";
		public static string URL_VIEW_SCREEN_FIELD = "ViewScreenField";
		public static string URL_VIEW_USER_SCREEN_FIELD = "ViewUserScreenField";

		/// <summary>
		/// Most screen values end in "Screen", but some, such as "IPAddress", "MarketWatch" and
		/// "ListExecutedOrderSummary", do not, so a lookup cannot add or strip that suffix.
		/// </summary>
		public static string SCREEN_LIST_TRADES = "ListTradesScreen";
		public static string SCREEN_IPADDRESS = "IPAddress";
		public static string SCREEN_LIST_USERMARGINDETAILS = "ListUserMarginDetailsScreen";
		public static string SCREEN_LIST_ACTIVITYLOG = "ListActivityLogScreen";
		public static string SCREEN_LIST_ExecutedOrderSummary = "ListExecutedOrderSummary";
		public static string SCREEN_LIST_BhavCopy = "ListBhavCopy";
		public static string SCREEN_LIST_ORDER = "ListOrderScreen";
		public static string SCREEN_LIST_OFSORDER_BULKMODIFY = "ListOFSBulkModify";
		public static string SCREEN_MARKETWATCH = "MarketWatch";
		public static string SCREEN_LIST_CONTRACTMARGIN = "ListContractMarginScreen";
		/// <summary>
		/// The value is "ListRightsLimitsScreen", with Rights in the plural, though the field name
		/// says RIGHTLIMITS.
		/// </summary>
		public static string SCREEN_LIST_RIGHTLIMITS = "ListRightsLimitsScreen";
		public static string SCREEN_LIST_USERDEPOSIT = "ListUserDepositScreen";
		public static string SCREEN_LIST_TRADINGRIGHTS = "ListTradingRightsScreen";
		public static string SCREEN_LIST_TRADENETPOSITION = "ListTradeNetPositionScreen";
		public static string SCREEN_LIST_NETPOSITION = "ListNetPositionScreen";
		public static string SCREEN_LIST_AUCTIONS_ZALVITRO = "ListAuctionsZALVITROScreen";
		public static string SCREEN_LIST_AUCTIONS_NSE = "ListAuctionsNSEScreen";
		public static string SCREEN_LIST_USER_ALERT_MESSAGE = "ListUserAlertMessageScreen";
		public static string SCREEN_LIST_USER_EXCHANGENEWS_MESSAGE = "ListUserExchangeNewsMessageScreen";
		public static string SCREEN_LIST_USER_ALL_MESSAGE = "ListUserAllMessageScreen";
		public static string SCREEN_LIST_USER_EXCHANGE_MESSAGE = "ListUserExchangeMessageScreen";
		/// <summary>
		/// The two screens of the local market watches are opened by the id of their row in the
		/// screens database (the callers convert these to Integer), beside the market watch's 61.
		/// </summary>
		public static string SCREEN_ARBITRAGE_MARKET_WATCH = "62";
		public static string SCREEN_ORDER_TRADE_SUMMARY = "OrderTradeSummary";
		public static string SCREEN_LIST_DEALERCERTIFICATE = "ListDealerCertificateScreen";
		public static string SCREEN_LIST_TOPGAINERS = "ListTopGainersScreen";
		public static string SCREEN_LIST_TOPLOSERS = "ListTopLosersScreen";
		public static string SCREEN_LIST_MOSTACTIVEBYVALUE = "ListMostActiveByValueScreen";
		public static string SCREEN_LIST_MOSTACTIVEBYVOLUME = "ListMostActiveByVolumeScreen";
		public static string SCREEN_LIST_MARKETMOVEMENT = "ListMarketMovementScreen";
		public static string SCREEN_LIST_INDEXMOVEMENT = "ListIndexMovementScreen";
		/// <summary>
		/// Like the arbitrage market watch above, this value is a numeric row id, not a name.
		/// int.Parse("63") gives 63, while the same call on a name such as "MarketWatch" throws
		/// FormatException.
		/// </summary>
		public static string SCREEN_LIST_FORMULA = "63";
		public static string SCREEN_USER_STOCKS = "UserStocks";
		/// <summary>
		/// These four values equal the RmsConstants URL_ fields for the turnover and margin summary
		/// and details. The limit summary differs: it is "LimitSummary" here against
		/// "ViewLimitsSummary" there.
		/// </summary>
		public static string SCREEN_TURNOVER_SUMMARY = "TurnoverSummary";
		public static string SCREEN_MARGIN_SUMMARY = "MarginSummary";
		public static string SCREEN_TURNOVER_DETAILS = "TurnoverDetails";
		public static string SCREEN_MARGIN_DETAILS = "MarginDetails";
		public static string SCREEN_LIMIT_SUMMARY = "LimitSummary";
		public static string SCREEN_LIST_USEREXCHANGEIDENTIFIER = "ListUserExchangeIdentifierScreen";
		public static string SCREEN_LIST_QUOTESTRATEGIES = "ListQuoteStrategiesScreen";
		public static string SCREEN_LIST_RiskPreferences = "ListRiskPreferencesScreen";
		public static string SCREEN_LIST_NETPOSITION_CONSOLIDATED = "ListNetPositionConsolidatedScreen";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String SCREEN_OPTION_KEY = "SCREEN_OPTION_KEY";
        /// <summary>
        /// As with SCREEN_OPTION_KEY, these values repeat their field names letter for letter,
        /// mixed case included.
        /// </summary>
        public static String SCREEN_SNAPQUOTE = "SCREEN_SNAPQUOTE";
        public static String SCREEN_UnsentOrder = "SCREEN_UnsentOrder";

        /// <summary>
        /// The market statistics screen: its request, the masters file it opens and the texts it
        /// compares with.
        /// </summary>
        public const String GET_DATA_MARKET_STATISTICS = "GET_DATA_MARKET_STATISTICS";
        /// <summary>
        /// These are const, so their values are copied into each calling assembly when it is
        /// compiled, and a change here reaches other assemblies only after they are rebuilt. For
        /// example, LITERAL_DATASOURCE + "stats" + LITERAL_LDBFILEEXT gives "Data Source=stats.db".
        /// </summary>
        public const String LITERAL_DATASOURCE = "Data Source=";
        public const String LITERAL_LDBFILEEXT = ".db";
        /// <summary>
        /// LITERAL_LDBFILEEXT already starts with a dot, so "stats" + LITERAL_PERIOD + "db" gives
        /// the same "stats.db" as "stats" + LITERAL_LDBFILEEXT.
        /// </summary>
        public const String LITERAL_PERIOD = ".";
        public const String EMPTY_STRING = "";
    }
}
