/*
 * Gathers layout codes, a screen id, parameter names and page paths for the market watch screens,
 * plus shared pages such as login, order list and trade list. It keeps its own WEBAPPPATH with the
 * same value as MarketConstants.WEBAPPPATH. The two are separate fields, so changing one leaves
 * the other, and the paths built from the other, unchanged. Each URL_ here is this WEBAPPPATH plus
 * an action segment, computed once when the class is initialized.
 */
using System;

namespace Constants
{
    public partial class MarketwatchConstants
    {
        /// <summary>
        /// SIDE_BY_SIDE and ONE_BELOW_THE_OTHER are the distinct codes 1 and 2. Callers compare
        /// stored values against these numbers.
        /// </summary>
        public static int SIDE_BY_SIDE = 1;
        public static int ONE_BELOW_THE_OTHER = 2;
        public static int MARKET_WATCH_SCREEN_ID = 61;
        /// <summary>
        /// The class is partial. C# runs the field initializers of one part in text order but
        /// leaves the order between parts unspecified. URL_ fields must therefore stay in this
        /// part, below WEBAPPPATH, to avoid being built from null.
        /// </summary>
        public static String WEBAPPPATH = "/SOLVITRO" + "-LAMBDA";
        public static String JSPATH = "/stylesheets";
        public static String CSSPATH = "/stylesheets";
        public static string PARAMROWCOUNT = "rowCount";
        public static String PARAMMARKETWATCHID = "MarketWatchId";
        public static String ATTRIBUTEMARKETWATCHBEAN = "MarketWatch";
        public static String ATTRIBUTEMARKETWATCHS = "MarketWatchs";
        public static String PARAMMARKETWATCHUSID = "usId";
        public static String PARAMMARKETWATCHNAME = "name";
        public static String PARAMMARKETWATCHFIELDID = "MarketWatchFieldId";
        public static String ATTRIBUTEMARKETWATCHFIELDBEAN = "MarketWatchField";
        public static String ATTRIBUTEMARKETWATCHFIELDS = "MarketWatchFields";
        /// <summary>
        /// The field group and the token group share the value "mwId". A request carrying it does
        /// not show which group's constant was meant.
        /// </summary>
        public static String PARAMMARKETWATCHFIELDMWID = "mwId";
        public static String PARAMMARKETWATCHTOKENID = "MarketWatchTokenId";
        public static String ATTRIBUTEMARKETWATCHTOKENBEAN = "MarketWatchToken";
        public static String ATTRIBUTEMARKETWATCHTOKENS = "MarketWatchTokens";
        public static String PARAMMARKETWATCHTOKENMWID = "mwId";
        public static String PARAMMARKETWATCHTOKENTOKEN = "token";
        /// <summary>
        /// The token parameter values carry an "mw" prefix, as in "mwNseToken" and
        /// "mwZalvitroToken". They differ from the unprefixed "nseToken" and "zalvitroToken" used
        /// in MarketConstants.
        /// </summary>
        public static String PARAMMARKETWATCHTOKENMWNSETOKEN = "mwNseToken";
        public static String PARAMMARKETWATCHTOKENMWBSETOKEN = "mwZalvitroToken";
        public static String ATTRIBUTEADDMARKETWATCHTOKENS = "addMarketWatchTokens";
        public static String PARAMNUMBEROFMARKETWATCHFIELDS = "numberOfMarketWatchFields";
        public static String URL_ADD_MARKET_WATCH = WEBAPPPATH + "/addMarketWatch";
        /// <summary>
        /// Arbitrage paths are interleaved with the ordinary market watch paths. Each has its own
        /// segment, such as "/addArbitrageMarketWatch" next to "/addMarketWatch".
        /// </summary>
        public static String URL_ADD_ARBITRAGE_MARKET_WATCH = WEBAPPPATH + "/addArbitrageMarketWatch";
        public static String URL_ADD_MARKET_WATCH_FIELD = WEBAPPPATH + "/addMarketWatchField";
        public static String URL_ADD_MARKET_WATCH_TOKEN = WEBAPPPATH + "/addMarketWatchToken";
        public static String URL_DELETE_MARKET_WATCH = WEBAPPPATH + "/deleteMarketWatch";
        public static String URL_DELETE_MARKET_WATCH_FIELD = WEBAPPPATH + "/deleteMarketWatchField";
        public static String URL_DELETE_MARKET_WATCH_TOKEN = WEBAPPPATH + "/deleteMarketWatchToken";
        public static String URL_EDIT_MARKET_WATCH = WEBAPPPATH + "/editMarketWatch";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH = WEBAPPPATH + "/editArbitrageMarketWatch";
        public static String URL_EDIT_MARKET_WATCH_FIELD = WEBAPPPATH + "/editMarketWatchField";
        public static String URL_EDIT_MARKET_WATCH_FIELDS = WEBAPPPATH + "/editMarketWatchFields";
        public static String URL_EDIT_MARKET_WATCHS = WEBAPPPATH + "/editMarketWatchs";
        public static String URL_EDIT_MARKET_WATCH_TOKEN = WEBAPPPATH + "/editMarketWatchToken";
        public static String URL_EDIT_MARKET_WATCH_TOKENS = WEBAPPPATH + "/editMarketWatchTokens";
        public static String URL_LIST_MARKET_WATCH = WEBAPPPATH + "/listMarketWatch";
        public static String URL_LIST_MARKET_WATCH_FIELD = WEBAPPPATH + "/listMarketWatchField";
        public static String URL_LIST_MARKET_WATCH_TOKEN = WEBAPPPATH + "/listMarketWatchToken";
        public static String URL_PRE_ADD_MARKET_WATCH = WEBAPPPATH + "/preAddMarketWatch";
        public static String URL_PRE_ADD_ARBITRAGE_MARKET_WATCH = WEBAPPPATH + "/preAddArbitrageMarketWatch";
        public static String URL_PRE_ADD_MARKET_WATCH_FIELD = WEBAPPPATH + "/preAddMarketWatchField";
        public static String URL_PRE_ADD_MARKET_WATCH_TOKEN = WEBAPPPATH + "/preAddMarketWatchToken";
        public static String URL_PRE_EDIT_MARKET_WATCH = WEBAPPPATH + "/preEditMarketWatch";
        public static String URL_PRE_EDIT_MARKET_WATCH_FIELD = WEBAPPPATH + "/preEditMarketWatchField";
        public static String URL_PRE_EDIT_MARKET_WATCH_FIELDS = WEBAPPPATH + "/preEditMarketWatchFields";
        public static String URL_PRE_EDIT_MARKET_WATCHS = WEBAPPPATH + "/preEditMarketWatchs";
        public static String URL_PRE_EDIT_MARKET_WATCH_TOKEN = WEBAPPPATH + "/preEditMarketWatchToken";
        public static String URL_PRE_EDIT_MARKET_WATCH_TOKENS = WEBAPPPATH + "/preEditMarketWatchTokens";
        public static String URL_VIEW_MARKET_WATCH = WEBAPPPATH + "/viewMarketWatch";
        public static String URL_VIEW_MARKET_WATCH_FIELD = WEBAPPPATH + "/viewMarketWatchField";
        public static String URL_VIEW_MARKET_WATCH_TOKEN = WEBAPPPATH + "/viewMarketWatchToken";
        /// <summary>
        /// MARKETWATCHID has the same value as PARAMMARKETWATCHID, "MarketWatchId", so either
        /// member reads the same request key.
        /// </summary>
        public static String MARKETWATCHID = "MarketWatchId";
        /// <summary>
        /// The default market watch has separate save and add paths, which give
        /// "/SOLVITRO-LAMBDA/saveDefaultMarketWatch" and "/SOLVITRO-LAMBDA/addDefaultMarketWatch".
        /// </summary>
        public static String URL_SAVE_DEFAULT_MARKET_WATCH = WEBAPPPATH + "/saveDefaultMarketWatch";
        public static String URL_ADD_DEFAULT_MARKET_WATCH = WEBAPPPATH + "/addDefaultMarketWatch";
        public static String URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH = WEBAPPPATH + "/preEditArbitrageMarketWatch";
        /// <summary>
        /// The only path here with an extra "/solvitro" segment under the root; the result is
        /// "/SOLVITRO-LAMBDA/solvitro/defaultServerParameters".
        /// </summary>
        public static String URL_SERVER_PARAMETERS = WEBAPPPATH + "/solvitro/defaultServerParameters";
        /// <summary>
        /// Login, order list and trade list paths are built the same way. For example, URL_LOGIN is
        /// "/SOLVITRO-LAMBDA/login".
        /// </summary>
        public static String URL_LOGIN = WEBAPPPATH + "/login";
        public static String URL_LIST_ORDER = WEBAPPPATH + "/listOrder";
        public static String URL_LIST_TRADE = WEBAPPPATH + "/listTrade";
        public static String URL_LIST_ARBITRAGE_MARKET_WATCH = WEBAPPPATH + "/listArbitrageMarketWatch";
        /// <summary>
        /// The arbitrage token paths use plural "Tokens" for add, delete and edit. This differs
        /// from the singular "/addMarketWatchToken" and "/deleteMarketWatchToken" above.
        /// </summary>
        public static String URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS = WEBAPPPATH + "/addArbitrageMarketWatchTokens";
        public static String URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS = WEBAPPPATH + "/deleteArbitrageMarketWatchTokens";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS = WEBAPPPATH + "/editArbitrageMarketWatchTokens";
    }
}
