/*
 * Groups the fixed strings, numbers and single-value enums that the order-entry, basket, odd-lot,
 * slicing and fully-executed-order view models read. They are sorted into static classes by kind:
 * message texts, lookup keys, format patterns, SQLite statement fragments and segment codes. Every
 * member is a compile-time const or an enum member, so its value is copied into each calling
 * assembly at build time, and a change here needs those callers rebuilt. The SQLiteQueries
 * fragments join in order, with caller values placed between them. The DataBaseColumn values
 * repeat column names that appear in those statements. No class holds state or runs code.
 */
namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// Constants of BasketOrderEntryVM.
    /// </summary>
    public static class ArrayConstants
    {
        /// <summary>
        /// The value matches the member name letter for letter. Any store this key is matched
        /// against must use this exact spelling and casing, because string equality in .NET is
        /// ordinal and case-sensitive by default.
        /// </summary>
        public const string strNagativeValue = "NagativeValue";
        public const string strMktPercentage = "MktPercentage";
        public const string DatabaseSeg = "DatabaseSeg";
        public const string DecimalValue = "DecimalValue";
        public const string defaultBsktQty = "defaultBsktQty";
        /// <summary>
        /// The values drop the str prefix of the member names, so code comparing against GreenColor
        /// or MagentaColor compares against these values, not against the member names.
        /// </summary>
        public const string strGreenColor = "GreenColor";
        public const string strMagentaColor = "MagentaColor";
    }

    /// <summary>
    /// Constants of BasketOrderEntryVM.
    /// </summary>
    public static class ConnectType
    {
        /// <summary>
        /// Network is the only connection kind here. Being const, its value 1 is inlined into every
        /// comparison at build time.
        /// </summary>
        public const int Network = 1;
    }

    /// <summary>
    /// Constants of BasketOrderEntryVM.
    /// </summary>
    public static class ConstantArrays
    {
        /// <summary>
        /// Unlike the bare keys in ArrayConstants, these values are spaced phrases rather than
        /// copies of their member names.
        /// </summary>
        public const string strQtyValidationError = "Qty validation error";
        public const string strValueValidationError = "Value validation error";
        public const string bsktQuantityError = "Bskt quantity error";
        public const string NotAllowMarketProtectionMessage = "Not allow market protection";
        /// <summary>
        /// The leading underscore belongs only to the member name; the value has none.
        /// </summary>
        public const string _ordersFetchedMessage = "Orders fetched";
        public const string strQVBskEmpty = "QV bsk empty";
        public const string _creationValidationMessage = "Creation validation";
        public const string strEmptyBasketID = "Empty basket ID";
    }

    /// <summary>
    /// Constants of BasketProfilingVM.
    /// </summary>
    public static class ConstantKeys
    {
        /// <summary>
        /// Each value equals its member name, so nameof(ConstantKeys.ltp) and ConstantKeys.ltp give
        /// the same string.
        /// </summary>
        public const string ltp = "ltp";
        public const string Basket_Id = "Basket_Id";
        public const string mode_add = "mode_add";
    }

    /// <summary>
    /// Constants of BasketOrderEntryVM.
    /// </summary>
    public static class ConstData
    {
        public const string ConfirmationCaption = "Confirmation";
    }

    /// <summary>
    /// Constants of FullyExecutedOrderVM.
    /// </summary>
    public static class DataBaseColumn
    {
        /// <summary>
        /// columnNameWithHeader and columnName hold the same value, ColumnName. That is also a
        /// column listed in SQLiteQueries.InsertIntoColProfile, and Width is the last column of
        /// that statement, so these keys name fields of ColumnProfile rows.
        /// </summary>
        public const string columnNameWithHeader = "ColumnName";
        public const string widthOfColumn = "Width";
        public const string columnName = "ColumnName";
    }

    /// <summary>
    /// Texts and keys of OrderSlicingViewModel.
    /// </summary>
    public static class Errors
    {
        /// <summary>
        /// Each value repeats its member name exactly. Renaming a member leaves the string intact,
        /// while editing a value changes the key that callers pass on.
        /// </summary>
        public const string MSG_285 = "MSG_285";
        public const string MSG_410 = "MSG_410";
        public const string MSG_287 = "MSG_287";
        public const string MSG_462 = "MSG_462";
        public const string MSG_030 = "MSG_030";
        public const string MSG_306 = "MSG_306";
        public const string MSG_117 = "MSG_117";
        public const string MSG_828 = "MSG_828";
    }

    /// <summary>
    /// Constants of OddLotOrderEntryVM.
    /// </summary>
    public static class MarketSegments
    {
        /// <summary>
        /// Each segment code is three capital letters. Equality with == is ordinal and
        /// case-sensitive, so a lower-case code would not match.
        /// </summary>
        public const string CAS = "CAS";
        public const string CDX = "CDX";
        public const string CMX = "CMX";
    }

    /// <summary>
    /// Texts and keys of FullyExecutedOrderVM.
    /// </summary>
    public static class MessageLiterals
    {
        /// <summary>
        /// All values here are spaced display phrases; none equals its member name.
        /// </summary>
        public const string MessageOpenPositionIsNull = "Open position is null";
        public const string TouchlineText = "Touchline";
        public const string OrderExportMessage = "Order export";
        public const string FileOpenedText = "File opened";
        public const string ErrorPopup = "Error popup";
        public const string FileNotOpenedText = "File not opened";
        public const string MessageCashSeriesIsNull = "Cash series is null";
        public const string MessageCurrencyIsNull = "Currency is null";
        public const string MessageCommodityIsNull = "Commodity is null";
        public const string MessageFullyExecutedPositionIsNull = "Fully executed position is null";
        public const string MessageDerivativeIsNull = "Derivative is null";
        public const string GiveProfileNameToSaveFilters = "Give profile name to save filters";
        public const string txtProfileNameExists = "Profile name exists";
        public const string ProfileExistsText = "Profile exists";
        public const string CreateNewProfile = "Create new profile";
        public const string UpdationSuccessful = "Updation successful";
    }

    /// <summary>
    /// Texts and keys of NormalOrderVM.
    /// </summary>
    public static class MessagesConstants
    {
        /// <summary>
        /// This class mixes spaced texts with bare keys such as loginRequired, TriggerOrders and
        /// MarketOrderValidation. Only the bare keys equal their member names.
        /// </summary>
        public const string LoginForBOWRequired = "Login for BOW required";
        public const string loginRequired = "loginRequired";
        public const string TriggerOrders = "TriggerOrders";
        public const string ErrorSClientExceedSlice = "Error S client exceed slice";
        public const string BuysellDoesnttMatch = "Buysell doesn tt match";
        public const string ErrorSliceValueByLmtBuy = "Error slice value by lmt buy";
        public const string ErrorSliceValueByLmt = "Error slice value by lmt";
        public const string Warning = "Warning";
        public const string ErrorSliceValueByLmtSell = "Error slice value by lmt sell";
        public const string ErrorQuantityLimit = "Error quantity limit";
        public const string ErrorSplitSameScripCode = "Error split same scrip code";
        public const string ProceedMsg = "Proceed";
        public const string ErrorHeading = "Error heading";
        public const string MarketOrderValidation = "MarketOrderValidation";
        public const string ErrorHeading2 = "Error heading 2";
        public const string LabelDefaultHedding = "Label default hedding";
        public const string ErrorQuantityExceedPendingQuantity = "Error quantity exceed pending quantity";
        public const string NormalOrderVmmethodname = "Normal order vm method name";
        public const string BOWGroup = "BOWGroup";
        public const string BowGroupCheckMsg = "Bow group check";
        public const string LableInformation = "Lable information";
        public const string ExceptionsShown = "Exceptions shown";
        public const string MsgSqrQtyLess = "Sqr qty less";
        public const string Dashes = "Dashes";
        /// <summary>
        /// Group codes are compared as exact strings, so the casing shown must be kept as it is.
        /// GROUPA, GROUPB1 and GROUPT are upper case, while GroupBe, GroupZ, Group1X and GroupIf
        /// are mixed case.
        /// </summary>
        public const string GroupA = "GROUPA";
        public const string Gsm0 = "Gsm0";
        public const string GetGroup_A_ShirtClientAlertMessage = "Get group A shirt client alert";
        /// <summary>
        /// Texts containing {0} are composite format strings for string.Format, which throws
        /// FormatException if it gets fewer arguments than the highest index plus one. For example,
        /// string.Format(GetGroup_A_GsmAlertMessage, 2) yields "Get group A gsm alert 2".
        /// </summary>
        public const string GetGroup_A_GsmAlertMessage = "Get group A gsm alert {0}";
        public const string GroupB1 = "GROUPB1";
        public const string GetGroup_B1_GsmWarningMessage = "Get group B1 gsm warning {0}";
        public const string GroupT = "GROUPT";
        public const string Gsm3 = "Gsm3";
        public const string GetGroup_T_GsmSafetyAlertMessage = "Get group T gsm safe ty alert {0}";
        public const string Gsm4 = "Gsm4";
        public const string GetGroup_T_GsmWARNINGMessage = "Get group T gsm warning {0}";
        public const string GroupBe = "GroupBe";
        public const string GetGroupBeShirtClientAlertMessage = "Get group be shirt client alert {0}";
        /// <summary>
        /// This text has two slots, {0} and {1}, so string.Format needs two arguments here. Passing
        /// only one throws FormatException.
        /// </summary>
        public const string GetGroupBeShirtClientWarningMessage = "Get group be shirt client warning {0} {1}";
        public const string GroupZ = "GroupZ";
        public const string GetShirtClientAlertMessage = "Get shirt client alert";
        public const string GetShirtClientWarningMessage = "Get shirt client warning {0}";
        /// <summary>
        /// This holds the same text as GetGroup_A_ShirtClientAlertMessage, so the two names yield
        /// equal strings.
        /// </summary>
        public const string GetGroupAShirtClientAlertMessage = "Get group A shirt client alert";
        public const string GetStaticGroupBeShirtClientGroupMessage = "Get static group be shirt client group {0}";
        public const string Group1X = "Group1X";
        public const string GroupIf = "GroupIf";
        public const string GetGroup1Xor_IFShirtClientGroupMessage = "Get group 1 xor IF shirt client group {0}";
        public const string SelectBranchOrRM = "SelectBranchOrRM";
        public const string EnableDisableSettings = "EnableDisableSettings";
        public const string BranchSelected = "Branch selected";
    }

    /// <summary>
    /// The SegmentType values that BasketProfilingVM uses.
    /// </summary>
    public enum SegmentType
    {
        /// <summary>
        /// Capital is the only member and the first, so its underlying value is 0 and it is also
        /// default(SegmentType).
        /// </summary>
        Capital
    }

    /// <summary>
    /// Constants of FullyExecutedOrderVM.
    /// </summary>
    public static class SocketHelper
    {
        public static class ScripSubscribedType
        {
            /// <summary>
            /// This constant is reached through the nested class, as
            /// SocketHelper.ScripSubscribedType.BestFive.
            /// </summary>
            public const int BestFive = 5;
        }
    }

    /// <summary>
    /// Constants of FullyExecutedOrderVM.
    /// </summary>
    public static class SQLiteQueries
    {
        /// <summary>
        /// The text ends with "ScreenName = " and no quote, so the caller appends an already quoted
        /// screen name. StringLiterals.AllOrders is one such value, since it carries its own
        /// quotes.
        /// </summary>
        public const string CheckColumnNameWherescreenNameIsOrderProfile = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 AND ScreenName = ";
        public const string SearchColumnsInColProfileTable = "SELECT DISTINCT ProfileName FROM ColumnProfile";
        public const string AndScreenName = "' AND ScreenName = ";
        public const string QuotesForValues = "";
        /// <summary>
        /// This fragment opens a quoted literal. Appending a profile name and then AndScreenName
        /// closes it, giving SELECT * FROM ColumnProfile WHERE ProfileName = 'p' AND ScreenName =
        /// followed by the quoted screen name.
        /// </summary>
        public const string CheckColumnProfileWhereProfileNameIs = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        /// <summary>
        /// This separator joins values inside the VALUES list. InsertIntoColProfile, then six
        /// values separated by comaSeperator, then EndBrackerWithSemiColons reads VALUES
        /// ('a','b','c','d','e','f'); which lines up with the six listed columns.
        /// </summary>
        public const string comaSeperator = "','";
        public const string InsertIntoColProfile = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        public const string EndBrackerWithSemiColons = "');";
        /// <summary>
        /// Like CheckColumnProfileWhereProfileNameIs, this ends on an open quote, so the caller
        /// supplies the profile name and its closing quote.
        /// </summary>
        public const string DeleteColProfile = "DELETE FROM ColumnProfile WHERE ProfileName = '";
    }

    /// <summary>
    /// Texts and keys of FullyExecutedOrderVM.
    /// </summary>
    public static class StaticStringVariable
    {
        /// <summary>
        /// With string.Format, {0:0.00} rounds to two decimals, so 3.14159 becomes 3.14.
        /// FourDecimalToken turns the same input into 3.1416.
        /// </summary>
        public const string TwoDecimalToken = "{0:0.00}";
        public const string FourDecimalToken = "{0:0.0000}";
        public const string HeadersInFullExecutedOrder = "Headers in full executed order";
        /// <summary>
        /// SemiColen and pipe are the separator characters themselves, while pipeEnd is a word key,
        /// not a character.
        /// </summary>
        public const string SemiColen = ";";
        public const string FileSaved = "File saved";
        public const string XpressFEData = "XpressFEData";
        public const string pipe = "|";
        public const string pipeEnd = "pipeEnd";
        public const string Default = "Default";
        public const string FullyExecutedOrderTitle = "Fully executed order title";
        public const string Default1 = "Default1";
    }

    /// <summary>
    /// Texts and keys of FullyExecutedOrderVM.
    /// </summary>
    public static class StringLiterals
    {
        public const string Order = "Order";
        public const string Cash = "Cash";
        /// <summary>
        /// This is a .NET custom time pattern: HH is the 24-hour clock, mm is minutes and ss is
        /// seconds. A quarter past two in the afternoon therefore formats as 14:15:00.
        /// </summary>
        public const string TimeFormatLive = "HH:mm:ss";
        /// <summary>
        /// There are two slots, so string.Format needs two arguments here.
        /// </summary>
        public const string ScripCodeDash = "Scrip code dash {0} {1}";
        public const string Reports = "Reports";
        public const string DotCsv = "DotCsv";
        public const string ExcelFile = "ExcelFile";
        public const string StarCsv = "StarCsv";
        public const string DotDat = "DotDat";
        public const string Hori = "Hori";
        /// <summary>
        /// All_Orders is spaced text, while AllOrders carries its own single quotes. That lets
        /// AllOrders follow SQLiteQueries.CheckColumnNameWherescreenNameIsOrderProfile with no
        /// quoting added.
        /// </summary>
        public const string All_Orders = "All orders";
        public const string AllOrders = "'AllOrders'";
        public const string Close = "Close";
        public const string Open = "Open";
    }

    /// <summary>
    /// Texts and keys of OddLotOrderEntryVM.
    /// </summary>
    public static class StringMessageConstants
    {
        public const string ConfirmOrder = "Confirm order";
        public const string AddOrder = "Add order";
        public const string OrderESP = "Order ESP";
        public const string ScripCode = "Scrip code";
    }

    /// <summary>
    /// Texts and keys of GrabOddLotOrderEntryVM.
    /// </summary>
    public static class Text
    {
        /// <summary>
        /// Many values here equal their member names, such as SelectedScripCode and
        /// OddLotBuyOrderCollection, so they match nameof on a member of the same name. Spaced ones
        /// such as ScripCodeSelected do not.
        /// </summary>
        public const string TextValue = "Value";
        public const string Group = "Group";
        public const string ScripSymSelected = "ScripSymSelected";
        public const string DynamicResourceNotFoundException = "Dynamic resource not found exception";
        public const string ScripCodeSelected = "Scrip code selected";
        public const string ReplyTxt = "ReplyTxt";
        public const string OrderIdSell = "OrderIdSell";
        public const string OfferRate = "OfferRate";
        public const string OfferQty = "OfferQty";
        public const string OrderIdBuy = "OrderIdBuy";
        public const string SelectedScripCode = "SelectedScripCode";
        public const string SelectedScripName = "SelectedScripName";
        public const string SelectedBuyOrder = "SelectedBuyOrder";
        public const string SelectedSellOrder = "SelectedSellOrder";
        public const string GrabSelectedItem = "GrabSelectedItem";
        public const string ScripCodeCollection = "ScripCodeCollection";
        public const string OddLotBuyOrderCollection = "OddLotBuyOrderCollection";
        public const string OddLotSellOrderCollection = "OddLotSellOrderCollection";
        /// <summary>
        /// There is one slot, so string.Format(StringFormatDecimal4, 5) yields "Format decimal 4
        /// 5".
        /// </summary>
        public const string StringFormatDecimal4 = "Format decimal 4 {0}";
        public const string ScripSymLst = "ScripSymLst";
        public const string SelectedOddLotBuyOrderCollection = "SelectedOddLotBuyOrderCollection";
        public const string ScripCodeLst = "ScripCodeLst";
        public const string SelectedOddLotSellOrderCollection = "SelectedOddLotSellOrderCollection";
        public const string Selected = "Selected";
        public const string NSECM = "NSECM";
        public const string BuyOrder = "BuyOrder";
        public const string ScripIdCollection = "ScripIdCollection";
        public const string BidRate = "BidRate";
        public const string BidQty = "BidQty";
        public const string PleaseSelectScripCode = "Please select scrip code";
        public const string Message = "Message";
    }
}
