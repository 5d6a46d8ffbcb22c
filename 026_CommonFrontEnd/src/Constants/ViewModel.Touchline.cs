/*
 * Collects the keys, texts, numbers and single-value enums read by the market watch, touchline and
 * result-sorting code. They are grouped into static classes: column and field keys, file and
 * profile names, colour setting keys, SQL-style fragments, segment codes and small integers.
 * Nearly all members are compile-time consts or enum members, copied into callers at build time.
 * TouchlineStrings instead exposes static methods that return their literal when called. Several
 * column names here, ColumnName, Width, ProfileName and DefaultProfile, match the ColumnProfile
 * columns in the order SQL constants. No class keeps state, so nothing has to be called or set up
 * first.
 */
namespace CommonFrontEnd.ViewModel.Touchline
{
    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class BroadCastDataType
    {
        /// <summary>
        /// EXCHANGE_DATA is the only broadcast data type defined here. It is compared as an int
        /// and, being const, is inlined into callers.
        /// </summary>
        public const int EXCHANGE_DATA = 1;
    }

    /// <summary>
    /// The BroadCastFlagEnum values that MarketWatchVM uses.
    /// </summary>
    public enum BroadCastFlagEnum
    {
        /// <summary>
        /// Touchline is the sole member, so it is both the value 0 and default(BroadCastFlagEnum).
        /// </summary>
        Touchline
    }

    /// <summary>
    /// Texts and keys of MarketWatchVM.
    /// </summary>
    public static class CaptionBOW
    {
        /// <summary>
        /// Each caption key equals its member name. Cap_OI and Cap_IO differ only in letter order,
        /// and are separate keys.
        /// </summary>
        public const string Cap_OC = "Cap_OC";
        public const string Cap_OP = "Cap_OP";
        public const string Cap_IO = "Cap_IO";
        public const string Cap_OI = "Cap_OI";
        public const string Cap_IC = "Cap_IC";
        public const string NSESegment = "NSESegment";
        public const string Cap_EQ = "Cap_EQ";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class ClassConstants
    {
        /// <summary>
        /// These are two distinct connection ids, 1 and 2. Because they are compile-time constants,
        /// a switch can use them directly as case labels.
        /// </summary>
        public const int CON_SQLITE_MASTER_CONNECTION = 1;
        public const int CON_SQLITE_CLIENT_CONNECTION = 2;
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class CommonAppImgConstants
    {
        // MarketWatchVM
        public const string TouchlineConstantUpdateScripAdd = "Touchline constant update scrip add";
        /// <summary>
        /// Some values copy their member name, such as MW_ScripCode, while others are spaced
        /// phrases, such as MW_Scripname2. Only the first kind equals nameof of its member.
        /// </summary>
        public const string MW_ScripCode = "MW_ScripCode";
        public const string MW_TradeSymbol = "MW_TradeSymbol";
        public const string MW_Lotsize = "MW_Lotsize";
        public const string MW_Band = "MW_Band";
        public const string MW_Scripname = "MW_Scripname";
        public const string MW_ExpiryDate = "MW_ExpiryDate";
        public const string MW_Scripname2 = "MW scrip name 2";
        public const string MW_Scripname1 = "MW scrip name 1";
        public const string MW_Seriesname3 = "MW series name 3";
        public const string MW_Seriesname2 = "MW series name 2";
        /// <summary>
        /// MW_Lotsize and MW_Lotsize1 hold different values, as do MW_Scripname, MW_Scripname1 and
        /// MW_Scripname2, so each numeric suffix selects a different string.
        /// </summary>
        public const string MW_Lotsize1 = "MW_Lotsize1";
        public const string MW_5Paisetext = "MW 5 paise";
        public const string MW_Seriesname = "MW_Seriesname";
        public const string MW_MonthText = "MW month";
        public const string MW_CallOrPutTypeTouchLine = "MW call or put type touch line";
        public const string MW_LastBidPrice = "MW last bid price";
        public const string MW_BestAskPrice1 = "MW best ask price 1";
        public const string MW_BestBidQty1 = "MW best bid qty1";
        public const string MW_BuyPrice = "MW_BuyPrice";
        public const string MW_BuyQty = "MW_BuyQty";
        public const string MW_SellPrice = "MW_SellPrice";
        public const string MW_SellQty = "MW_SellQty";
        public const string MW_SmallLotLimit = "MW small lot limit";
        public const string MW_Equity_FnO_StatusText = "MW equity fn O status";
        public const string MW_TradingStatus = "MW_TradingStatus";
        public const string MW_BlockDeal = "MW_BlockDeal";
        /// <summary>
        /// MW_ORDERFLow and MW_Orderflow differ in name only by casing, but they hold different
        /// values, so they never compare equal.
        /// </summary>
        public const string MW_ORDERFLow = "MW ord erf low";
        public const string MW_Orderflow = "MW_Orderflow";
        public const string MW_MonthText1 = "MW month text1";
        public const string MW_TypePcColor = "MW type pc color";
        public const string MW_PCColor = "MW_PCColor";
        public const string MW_VolumeInlakhs = "MW_VolumeInlakhs";
        public const string MW_TradedValueInlakhs = "MW traded value inlakhs";
        public const string MW_UPPERCKTLIMIT = "MW upper ckt limit";
        public const string MW_BBtext = "MW B btext";
        public const string MW_UPPERCIRCUITCHECK = "MW_UPPERCIRCUITCHECK";
        public const string MW_VWAP = "MW_VWAP";
        public const string MW_LOWERCIRCUITCHECK = "MW_LOWERCIRCUITCHECK";
        public const string MW_LastTradeQty = "MW last trade qty";
        public const string MW_PendingQtyTBT = "MW pending qty TBT";
        public const string MW_PendingPriceTBT = "MW pending price TBT";
        public const string MW_LastTradePriceTBT = "MW last trade price TBT";
        public const string MW_AccBuyOpen = "MW acc buy open";
        public const string MW_SellQtyTBT = "MW sell qty TBT";
        public const string MW_Cumulative = "MW_Cumulative";
        public const string MW_IndexNameText = "MW index name";
        public const string MW_PRoductText = "MW P rod uc t";
        /// <summary>
        /// NAstring is the two-letter text NA, not a null or empty value.
        /// </summary>
        public const string NAstring = "NA";
        /// <summary>
        /// MARKETWATCH, MARKETWATCH1 to MARKETWATCH3 and WATCHLIST1 to WATCHLIST3 are separate
        /// keys, each equal to its member name.
        /// </summary>
        public const string MARKETWATCH = "MARKETWATCH";
        public const string SPOT_INDICES = "SPOT_INDICES";
        public const string MARKETWATCH1 = "MARKETWATCH1";
        public const string MARKETWATCH2 = "MARKETWATCH2";
        public const string MARKETWATCH3 = "MARKETWATCH3";
        public const string WATCHLIST1 = "WATCHLIST1";
        public const string ProfileFolderName = "ProfileFolderName";
        public const string WATCHLIST2 = "WATCHLIST2";
        public const string BID_ASK_LINE = "BID_ASK_LINE";
        public const string WATCHLIST3 = "WATCHLIST3";
        public const string FUTURES = "FUTURES";
        /// <summary>
        /// Startup, StartupName and StartupType are three distinct keys that share a prefix, so a
        /// prefix match alone cannot tell them apart.
        /// </summary>
        public const string Startup = "Startup";
        public const string StartupName = "StartupName";
        public const string StartupType = "StartupType";
        public const string NoSpareValue = "NoSpareValue";
        public const string MW_MarketWatch = "MW_MarketWatch";
        public const string MW_TotalMarketWatch = "MW_TotalMarketWatch";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class ConstantFile
    {
        // MarketWatchVM
        public const string MKWTChangeL0 = "MKWTChangeL0";
        /// <summary>
        /// Most market fields come in triples with suffixes L0, L1 and L2 and distinct values, so a
        /// caller picks one of three keys per field by suffix. For example, MKWTOpenRateL1 yields
        /// "MKWT open rate L1".
        /// </summary>
        public const string quoteDBNull = "quoteDBNull";
        public const string MKWTChangeL1 = "MKWTChangeL1";
        public const string MKWTChangeL2 = "MKWTChangeL2";
        public const string MKWTChangePctL0 = "MKWT change pct L0";
        public const string MKWTChangePctL1 = "MKWT change pct L1";
        public const string MKWTChangePctL2 = "MKWT change pct L2";
        public const string MKWTLastTradeQuantityL0 = "MKWT last trade quantity L0";
        public const string MKWTLastTradeQuantityL1 = "MKWT last trade quantity L1";
        public const string MKWTLastTradeQuantityL2 = "MKWT last trade quantity L2";
        public const string MKWTLastTradeTimeL0 = "MKWT last trade time L0";
        public const string MKWTLastTradeTimeL1 = "MKWT last trade time L1";
        public const string MKWTLastTradeTimeL2 = "MKWT last trade time L2";
        public const string MKWTWtMeanValueL0 = "MKWT wt mean value L0";
        public const string MKWTWtMeanValueL1 = "MKWT wt mean value L1";
        public const string MKWTWtMeanValueL2 = "MKWT wt mean value L2";
        /// <summary>
        /// The top-depth keys run from 3 to 5 only, for bid and offer quantity and for bid and
        /// offer rate. This class has no depth 1 or 2 entries.
        /// </summary>
        public const string MKWTTopDepthBidQuantity3 = "MKWT top depth bid quantity 3";
        public const string MKWTTopDepthBidQuantity4 = "MKWT top depth bid quantity 4";
        public const string MKWTTopDepthBidQuantity5 = "MKWT top depth bid quantity 5";
        public const string MKWTTotalBidQuantityL0 = "MKWT total bid quantity L0";
        public const string MKWTTotalBidQuantityL1 = "MKWT total bid quantity L1";
        public const string MKWTTotalBidQuantityL2 = "MKWT total bid quantity L2";
        public const string MKWTTopDepthOfferQuantity3 = "MKWT top depth offer quantity 3";
        public const string MKWTTopDepthOfferQuantity4 = "MKWT top depth offer quantity 4";
        public const string MKWTTopDepthOfferQuantity5 = "MKWT top depth offer quantity 5";
        public const string MKWTTotalOfferQuantityL0 = "MKWT total offer quantity L0";
        public const string MKWTTotalOfferQuantityL1 = "MKWT total offer quantity L1";
        public const string MKWTTotalOfferQuantityL2 = "MKWT total offer quantity L2";
        public const string MKWTCloseRateL0 = "MKWT close rate L0";
        public const string MKWTCloseRateL1 = "MKWT close rate L1";
        public const string MKWTCloseRateL2 = "MKWT close rate L2";
        public const string MKWTOpenRateL0 = "MKWT open rate L0";
        public const string MKWTOpenRateL1 = "MKWT open rate L1";
        public const string MKWTOpenRateL2 = "MKWT open rate L2";
        public const string MKWTHighRateL0 = "MKWT high rate L0";
        public const string MKWTHighRateL1 = "MKWT high rate L1";
        public const string MKWTHighRateL2 = "MKWT high rate L2";
        public const string MKWTLowRateL0 = "MKWT low rate L0";
        public const string MKWTLowRateL1 = "MKWT low rate L1";
        public const string MKWTLowRateL2 = "MKWT low rate L2";
        public const string MKWTLifetimeLowL0 = "MKWT lifetime low L0";
        public const string MKWTLifetimeLowL1 = "MKWT lifetime low L1";
        public const string MKWTLifetimeLowL2 = "MKWT lifetime low L2";
        public const string MKWTLifetimeHighL0 = "MKWT lifetime high L0";
        public const string MKWTLifetimeHighL1 = "MKWT lifetime high L1";
        /// <summary>
        /// MKWTTopDepthBidRate3 sits between the lifetime-high keys. Consts are read by name, so
        /// where a member is declared has no effect on its use.
        /// </summary>
        public const string MKWTTopDepthBidRate3 = "MKWT top depth bid rate3";
        public const string MKWTLifetimeHighL2 = "MKWT lifetime high L2";
        public const string MKWTTotalTradedValueL0 = "MKWT total traded value L0";
        public const string MKWTTotalTradedValueL1 = "MKWT total traded value L1";
        public const string MKWTTotalTradedValueL2 = "MKWT total traded value L2";
        public const string MKWTNumberOfTradesL0 = "MKWT number of trades L0";
        public const string MKWTNumberOfTradesL1 = "MKWT number of trades L1";
        public const string MKWTNumberOfTradesL2 = "MKWT number of trades L2";
        public const string MKWTPriceRangeHighL0 = "MKWT price range high L0";
        public const string MKWTPriceRangeHighL1 = "MKWT price range high L1";
        public const string MKWTPriceRangeHighL2 = "MKWT price range high L2";
        public const string MKWTPriceRangeLowL0 = "MKWT price range low L0";
        public const string MKWTPriceRangeLowL1 = "MKWT price range low L1";
        public const string MKWTPriceRangeLowL2 = "MKWT price range low L2";
        public const string MKWTStrikePriceL0 = "MKWT strike price L0";
        public const string MKWTStrikePriceL1 = "MKWT strike price L1";
        public const string MKWTStrikePriceL2 = "MKWT strike price L2";
        public const string MKWTTopDepthBidRate4 = "MKWT top depth bid rate4";
        public const string MKWTMarketLotL0 = "MKWT market lot L0";
        public const string MKWTMarketLotL1 = "MKWT market lot L1";
        public const string MKWTMarketLotL2 = "MKWT market lot L2";
        public const string MKWTExpiryDateL0 = "MKWT expiry date L0";
        public const string MKWTExpiryDateL1 = "MKWT expiry date L1";
        public const string MKWTExpiryDateL2 = "MKWT expiry date L2";
        public const string MKWTOpenInterestL0 = "MKWT open interest L0";
        public const string MKWTOpenInterestL1 = "MKWT open interest L1";
        public const string MKWTOpenInterestL2 = "MKWT open interest L2";
        public const string MKWTTopDepthBidRate5 = "MKWT top depth bid rate5";
        public const string MKWTInterestAccruedL0 = "MKWT interest accrued L0";
        public const string MKWTInterestAccruedL1 = "MKWT interest accrued L1";
        public const string MKWTInterestAccruedL2 = "MKWT interest accrued L2";
        public const string MKWTNoDaysExpiryL0 = "MKWT no days expiry L0";
        public const string MKWTNoDaysExpiryL1 = "MKWT no days expiry L1";
        public const string MKWTNoDaysExpiryL2 = "MKWT no days expiry L2";
        public const string MKWTTopDepthOfferRate3 = "MKWT top depth offer rate3";
        public const string MKWTTopDepthOfferRate4 = "MKWT top depth offer rate4";
        public const string MKWTTopDepthOfferRate5 = "MKWT top depth offer rate5";
        public const string MKWTLtpValueL0 = "MKWT ltp value L0";
        public const string MKWTLtpValueL1 = "MKWT ltp value L1";
        public const string MKWTLtpValueL2 = "MKWT ltp value L2";
        public const string MKWTQtyValuetradedL0 = "MKWT qty value traded L0";
        public const string MKWTQtyValuetradedL1 = "MKWT qty value traded L1";
        public const string MKWTQtyValuetradedL2 = "MKWT qty value traded L2";
        public const string MKWTChangeIndicatorL0 = "MKWT change indicator L0";
        public const string MKWTChangeIndicatorL1 = "MKWT change indicator L1";
        public const string MKWTChangeIndicatorL2 = "MKWT change indicator L2";
    }

    /// <summary>
    /// Texts and keys of MarketWatchVM.
    /// </summary>
    public static class ConstantStrings
    {
        /// <summary>
        /// profileDefault and ProfileDefault differ only in the case of the first letter and hold
        /// different values. C# names are case-sensitive, so both exist side by side.
        /// </summary>
        public const string profileDefault = "profileDefault";
        public const string profileNull = "profileNull";
        /// <summary>
        /// Null is the four-letter text NULL, not a null reference, so string.IsNullOrEmpty(Null)
        /// is false.
        /// </summary>
        public const string Null = "NULL";
        public const string DefaultString = "DefaultString";
        public const string ProfileDefault = "ProfileDefault";
        public const string Restrictscript = "Restrictscript";
        public const string ProMsgBoxCap = "Pro box";
        public const string InstruTypeFF = "InstruTypeFF";
        public const string InstruTypeFI = "InstruTypeFI";
        public const string ScripPropertiesReformed = "Scrip properties re formed";
        public const string ScriptInsert = "Script insert";
        public const string FailScriptInsert = "Fail script insert";
        public const string swxMsgCode_OLD = "Swx code OLD";
        public const string SpaceString = "SpaceString";
        public const string reqType = "reqType";
        /// <summary>
        /// zero and hyphen are the one-character strings 0 and -, not a number and a char.
        /// </summary>
        public const string zero = "0";
        public const string hyphen = "-";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class Default
    {
        public const string cDelimiter = "C delimiter";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class Extension
    {
        /// <summary>
        /// The value includes the leading dot, so appending it to a base name gives a file name
        /// directly; profile plus Txt is profile.txt.
        /// </summary>
        public const string Txt = ".txt";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class FileTypeConstants
    {
        /// <summary>
        /// MarketsConstant, PreConstant, PRO and IndicesFile are upper case, while Profile and
        /// MarketMover are mixed case. Ordinal comparisons keep that difference.
        /// </summary>
        public const string MarketsConstant = "MARKETSCONSTANT";
        public const string PreConstant = "PRECONSTANT";
        public const string Profile = "Profile";
        public const string MarketMover = "MarketMover";
        public const string PRO = "PRO";
        public const string IndicesFile = "INDICESFILE";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class FrontEndSettings
    {
        public static class ExchangeNameType
        {
            /// <summary>
            /// This constant is reached through the nested class, as
            /// FrontEndSettings.ExchangeNameType.ExchangeName.
            /// </summary>
            public const string ExchangeName = "ExchangeName";
        }
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class GeneralConstants
    {
        public const string MARKETWATCHVMAlphaNumericValue = "Marketwatchvm alpha numeric value";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class MarketWatchConstants
    {
        /// <summary>
        /// scriptnamet and ScriptColumnName both hold ColumnName, col_width holds Width,
        /// profilename holds ProfileName and defaultflag holds DefaultProfile. These equal the
        /// ColumnProfile column names in the order SQL constants, so they name fields of rows from
        /// that table.
        /// </summary>
        public const string scriptnamet = "ColumnName";
        public const string col_width = "Width";
        public const string ScriptColumnName = "ColumnName";
        public const string scriptselect1 = "Script select 1";
        public const string scriptcolumnselect1 = "Scriptcolumnselect 1";
        public const string username = "username";
        public const string profilename = "ProfileName";
        public const string duotationMark = "duotationMark";
        public const string defaultflag = "DefaultProfile";
        public const string scriptcolumnselect2 = "Scriptcolumnselect 2";
        public const string scripcount = "scripcount";
        public const string rightbrace = "rightbrace";
        public const string titletouchline = "titletouchline";
        public const string scripId = "scripId";
        public const string CurrencyDerivativeSegment = "CurrencyDerivativeSegment";
        public const string idxfut = "idxfut";
        public const string futcurrency = "futcurrency";
        public const string futidx = "futidx";
        /// <summary>
        /// This format string has one slot, so string.Format(strikepricestring, 100) yields "Ike
        /// price 100"; strikepricestring1 works the same way with its own text.
        /// </summary>
        public const string strikepricestring = "Ike price {0}";
        public const string DerivativeSegment = "DerivativeSegment";
        public const string strikepricestring1 = "Ike price 1 {0}";
        public const string BondSegment = "BondSegment";
        public const string and = "and";
        public const string selectVisbleProfile = "Select visble profile";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class Models
    {
        public static class InstrumentNature
        {
            /// <summary>
            /// This constant is reached as Models.InstrumentNature.INDEX. Inside this namespace,
            /// the name Models binds to this class before any outer namespace of that name.
            /// </summary>
            public const int INDEX = 1;
        }
    }

    /// <summary>
    /// The NotificationType values that MarketWatchVM uses.
    /// </summary>
    public enum NotificationType
    {
        /// <summary>
        /// TouchLine is the sole member, so it is both the value 0 and default(NotificationType).
        /// </summary>
        TouchLine
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class resxMarketWatchConstants
    {
        /// <summary>
        /// SELL_COLUMN__CONSTANT has a double underscore in both its name and its value, so it is
        /// not the same text as a single-underscore spelling.
        /// </summary>
        public const string SELL_COLUMN__CONSTANT = "SELL_COLUMN__CONSTANT";
        public const string BUY_COLUMN_CONSTANT = "BUY_COLUMN_CONSTANT";
        public const string SAVE_COLUMN_PROFILE_SUCCESS = "SAVE column profile success";
        public const string COMMONFRONTEND = "COMMONFRONTEND";
        public const string BUY_SELL = "BUY_SELL";
        public const string COMBINE_WATCH = "COMBINE_WATCH";
        public const string THREE_E_MARKET_WATCH = "Three E market watch";
        public const string ST_MARKET_WATCH = "ST_MARKET_WATCH";
        public const string MARKET_WATCH = "MARKET_WATCH";
        public const string NOSAVE = "No save";
        public const string BWL_FILE_EXTENSION = "BWL_FILE_EXTENSION";
        public const string WRITE_WATCH_FIRST_TOKEN = "Write watch first token";
        /// <summary>
        /// SUCCESS, LOADED and ERROR are status keys, each equal to its member name, while
        /// READ_ONLY and NOSAVE are spaced phrases.
        /// </summary>
        public const string SUCCESS = "SUCCESS";
        public const string READ_ONLY = "Read only";
        public const string LOADED = "LOADED";
        public const string ERROR = "ERROR";
        public const string ALL_MKT = "ALL_MKT";
        public const string FRESH_USER = "FRESH_USER";
        public const string AND_TRADERID_EQUALS = "AND_TRADERID_EQUALS";
        public const string acSQ = "acSQ";
        /// <summary>
        /// Both SELECT_COLPROFILE members hold the spaced phrases shown, not executable SQL text.
        /// </summary>
        public const string SELECT_COLPROFILE_FROM_MDMCOLPROFILING_WHERE_MEMBERID_EQUALS = "Select col profile FROM md mcol profiling where memberid equals";
        /// <summary>
        /// COLPROFILE holds ProfileName, the same text as MarketWatchConstants.profilename.
        /// </summary>
        public const string COLPROFILE = "ProfileName";
        /// <summary>
        /// _UNDERSCORE and SPACE are single-character joiners; joining a and b with _UNDERSCORE
        /// gives a_b.
        /// </summary>
        public const string _UNDERSCORE = "_";
        public const string SPACE = " ";
        public const string DEFAULT_USER = "DEFAULT_USER";
        public const string SELECT_COLPROFILE_FROM_MDMCOLPROFILING = "Select col profile FROM md mcol profiling";
        public const string CPR_SETTINGS_CONNECTIONINFO = "CPR_SETTINGS_CONNECTIONINFO";
        /// <summary>
        /// Colour settings pair a TLINE_..._KEY constant with a second constant such as
        /// UP_TRENDCOLOR. The two values in each pair differ, so they cannot stand in for each
        /// other.
        /// </summary>
        public const string TLINE_UPTREND_COLOR_KEY = "TLINE_UPTREND_COLOR_KEY";
        public const string UP_TRENDCOLOR = "UP_TRENDCOLOR";
        public const string TLINE_DOWNTREND_COLOR_KEY = "TLINE_DOWNTREND_COLOR_KEY";
        public const string DOWN_TRENDCOLOR = "DOWN_TRENDCOLOR";
        public const string TLINE_BACKGROUNDCOLOR_KEY = "TLINE_BACKGROUNDCOLOR_KEY";
        public const string BACK_GROUNDCOLOR = "BACK_GROUNDCOLOR";
        public const string TLINE_UPTRENDFLASHCOLOR_KEY = "TLINE_UPTRENDFLASHCOLOR_KEY";
        public const string UPTREND_FLASH_COLOR = "UPTREND_FLASH_COLOR";
        public const string TLINE_DOWNTRENDFLASHCOLOR_KEY = "TLINE_DOWNTRENDFLASHCOLOR_KEY";
        public const string DOWNTRENDFLASHCOLOR = "DOWNTRENDFLASHCOLOR";
        public const string TLINE_FGCOLOROTHERCOLOUMN_KEY = "TLINE_FGCOLOROTHERCOLOUMN_KEY";
        public const string FGCOLOROTHERCOLUMN_KEY = "F gcol or other column KEY";
        public const string TLINE_FGCOLORQTYRATELTP_KEY = "TLINE_FGCOLORQTYRATELTP_KEY";
        public const string SLCT_LIST = "SLCT_LIST";
        /// <summary>
        /// SLCT_LIST, TOP_GAINERS, TOP_VOLUME, TOP_OI and ADVANCE_DECLINE equal their member names,
        /// while TOP_LOSSERS holds a spaced phrase.
        /// </summary>
        public const string TOP_GAINERS = "TOP_GAINERS";
        public const string TOP_LOSSERS = "TOP loss e rs";
        public const string TOP_VOLUME = "TOP_VOLUME";
        public const string TOP_OI = "TOP_OI";
        public const string ADVANCE_DECLINE = "ADVANCE_DECLINE";
    }

    /// <summary>
    /// Texts and keys of MarketWatchVM.
    /// </summary>
    public static class ScripCaptions
    {
        public const string CaptionNSE = "NSE";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class SegmentIdConstant
    {
        /// <summary>
        /// These two segment ids are compared as exact, case-sensitive strings.
        /// </summary>
        public const string FONO = "FONO";
        public const string CDS = "CDS";
    }

    /// <summary>
    /// Texts and keys of ResultSort.
    /// </summary>
    public static class StringUtils
    {
        // ResultSort
        public const string EmptyStr = "";
        /// <summary>
        /// Most sort-field keys equal their member names. Their FullName partners, such as
        /// ScripCodeFullName, are spaced phrases or other texts, so they never equal the base key.
        /// </summary>
        public const string NumericID = "NumericID";
        public const string BestBidDepth = "BestBidDepth";
        public const string BestAskDepth = "BestAskDepth";
        public const string StrikePrice = "StrikePrice";
        public const string Expiry = "Expiry";
        public const string Exchange = "Exchange";
        public const string Segment = "Segment";
        public const string SegmentFullName = "SegmentFullName";
        public const string Series = "Series";
        public const string Symbol = "Symbol";
        public const string TurnOver = "TurnOver";
        public const string HighRate = "HighRate";
        public const string LowRate = "LowRate";
        public const string LastTradeQty = "LastTradeQty";
        /// <summary>
        /// LowerCircuitLimit and UpperCircuitLimit hold spaced texts, unlike their neighbours, so
        /// they do not equal their member names.
        /// </summary>
        public const string LowerCircuitLimit = "Lower circuit limit";
        public const string UpperCircuitLimit = "Upper circuit limit";
        public const string TotalTrade = "TotalTrade";
        public const string OI = "OI";
        public const string TotalBuyQuantity = "TotalBuyQuantity";
        public const string BestSellQty1 = "BestSellQty1";
        public const string BestBuyQty1 = "BestBuyQty1";
        public const string TotalLTP = "TotalLTP";
        public const string PreviousClose = "PreviousClose";
        public const string TotalTradedQty = "TotalTradedQty";
        public const string Volume = "Volume";
        public const string BestBuy1 = "BestBuy1";
        public const string BestSell1 = "BestSell1";
        public const string TotalSellQuantity = "TotalSellQuantity";
        public const string NetChange = "NetChange";
        public const string BestBuyRate1 = "BestBuyRate1";
        public const string SCTYieldHigh = "SCTYieldHigh";
        public const string NetChangeIndicator = "NetChangeIndicator";
        public const string NetChangeIndicatorFullName = "Net change indicator full name";
        public const string RupeeIndicatorC = "RupeeIndicatorC";
        public const string RupeeIndicatorL = "RupeeIndicatorL";
        /// <summary>
        /// PercentageChange, ChangePer, PerChange and PercentChange are four distinct keys, and
        /// none compares equal to another.
        /// </summary>
        public const string PercentageChange = "PercentageChange";
        public const string ChangePer = "ChangePer";
        public const string PerChange = "PerChange";
        public const string PercentChange = "PercentChange";
        public const string ScripCode = "ScripCode";
        public const string ScripCodeFullName = "Scrip code full name";
        public const string ScripId = "ScripId";
        public const string ScripIdFullName = "Scrip id full name";
        public const string ScripName = "ScripName";
        public const string ScripNameFullName = "Scrip name full name";
        public const string InstrumentType = "InstrumentType";
        public const string InstrumentTypeFullName = "Instrument type full name";
        public const string AverageTradePrice = "AverageTradePrice";
        public const string TradedVolume = "TradedVolume";
        public const string Group = "Group";
        public const string GroupFullName = "GroupFullName";
        public const string OptionType = "OptionType";
        public const string OptionTypeFullName = "Option type full name";
        public const string UnderlyingAsset = "UnderlyingAsset";
        public const string UnderlyingAssetFullName = "Underlying asset full name";
        public const string FaceValue = "FaceValue";
        public const string FaceValueFullName = "Face value full name";
        public const string MarketLot = "MarketLot";
        public const string MarketLotFullName = "Market lot full name";
        public const string ISIN = "ISIN";
        public const string ISINFullName = "ISINFullName";
        public const string TickSize = "TickSize";
        public const string TickSizeFullName = "Tick size full name";
        /// <summary>
        /// Comma is the one-character separator; joining a and b with it gives a,b.
        /// </summary>
        public const string Comma = ",";
        public const string Yield = "Yield";
        public const string YieldFullName = "YieldFullName";
        public const string LastUpdatedTime = "LastUpdatedTime";
        public const string LastUpdatedTimeFullName = "Last updated time full name";
        public const string LastTradeTime = "LastTradeTime";
        public const string LastTradeTimeFullName = "Last trade time full name";
        public const string Status = "Status";
        public const string StatusFullName = "StatusFullName";
        public const string Spread = "Spread";
        public const string SpreadFullName = "SpreadFullName";
        /// <summary>
        /// Formula0 to Formula4 are five separate keys, one per index from 0 to 4.
        /// </summary>
        public const string Formula0 = "Formula0";
        public const string Formula1 = "Formula1";
        public const string Formula2 = "Formula2";
        public const string Formula3 = "Formula3";
        public const string Formula4 = "Formula4";
    }

    /// <summary>
    /// Texts and keys of MarketWatchVM.
    /// </summary>
    public static class TouchlineStrings
    {
        /// <summary>
        /// These are expression-bodied static methods, not consts. Each call returns its literal at
        /// run time, so callers need no rebuild when a value changes. The results cannot serve as
        /// case labels, attribute arguments or default parameter values, all of which require
        /// constants.
        /// </summary>
        public static string BlockDeal() => "BlockDeal";
        public static string GroupSuffix() => "GroupSuffix";
        public static string AllGroups() => "AllGroups";
        public static string CallAuctionFlag() => "CallAuctionFlag";
        public static string TopVolume() => "TopVolume";
        public static string TopValue() => "TopValue";
        public static string TopGainers() => "TopGainers";
        public static string TopLosers() => "TopLosers";
        public static string CommodityGroup() => "CommodityGroup";
        /// <summary>
        /// TitlePrefix, TitleSeparator and TitleSuffix return spaced phrases, while the other
        /// methods return single words.
        /// </summary>
        public static string TitlePrefix() => "Title prefix";
        public static string TitleSeparator() => "Title separator";
        public static string TitleSuffix() => "Title suffix";
        public static string CurrencySegment() => "CurrencySegment";
        public static string UnitCrore() => "UnitCrore";
        public static string UnitLakh() => "UnitLakh";
        public static string DerivativeGroup() => "DerivativeGroup";
        public static string CurrencyGroup() => "CurrencyGroup";
        public static string EgrGroup() => "EgrGroup";
        public static string CommoditySegment() => "CommoditySegment";
        public static string DerivativeSegment() => "DerivativeSegment";
        public static string EgrSegment() => "EgrSegment";
    }

    /// <summary>
    /// Constants of MarketWatchVM.
    /// </summary>
    public static class Values
    {
        /// <summary>
        /// The ints here all hold single digits from 0 to 9, and several members share a value.
        /// Equality on the number therefore cannot tell which member produced it. Each int is
        /// inlined at its use.
        /// </summary>
        public const int Number_Two = 2;
        /// <summary>
        /// ContractFutures and ContractOptIndex are string keys placed among the ints.
        /// </summary>
        public const string ContractFutures = "ContractFutures";
        public const int Number_Six = 6;
        public const string ContractOptIndex = "ContractOptIndex";
        public const int Number_Four = 4;
        public const int Number_Zero = 0;
        public const int Number_Fourtynine = 9;
        public const int Number_Fourteen = 1;
        public const int Number_Five = 5;
        public const int Number_Fourtyfour = 4;
        public const int Number_Fourtythree = 3;
        public const int Number_Thirtyeight = 8;
        public const int Number_Fiftynine = 9;
        public const int Number_Fourtyseven = 7;
        public const int Number_Fiftythree = 3;
        public const int Number_Fourty = 2;
        public const int Number_Three = 3;
        public const int Number_Seventytwo = 2;
        public const int Number_Seventythree = 3;
        public const int Number_Seventyfour = 4;
        public const int Number_Seventyfive = 5;
        public const int Number_Thirtyfive = 5;
        public const int Number_Sixteen = 3;
        /// <summary>
        /// FileType_M is a .NET custom date pattern: dd is the day, MM the month and yyyy the
        /// four-digit year, giving eight digits with no separators. Lower-case mm would mean
        /// minutes instead.
        /// </summary>
        public const string FileType_M = "ddMMyyyy";
        public const int Number_Thirtynine = 9;
        public const int Number_Fourtysix = 6;
        public const int Number_Fourtytwo = 2;
        public const int Number_Fiftytwo = 2;
        public const int Number_Fourtyfive = 5;
        public const int Number_Twentyfive = 5;
        public const int Number_Twentysix = 6;
        public const int Number_Thirtythree = 3;
        public const int Number_Eightysix = 6;
        public const int Number_Sixtysix = 6;
        public const int Number_Sixtyeight = 8;
        public const int Number_Sixtynine = 9;
        public const int Number_Thirty = 4;
        public const int Number_Twentynine = 9;
        public const int Number_Fourtyone = 1;
        public const int Number_Thirteen = 5;
        public const int Number_Seven = 7;
        public const int Number_One = 1;
    }
}
