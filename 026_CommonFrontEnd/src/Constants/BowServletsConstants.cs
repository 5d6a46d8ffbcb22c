/*
 * Holds string constants shared across the front end: web paths, request parameter names,
 * attribute keys and action names. Parameter and attribute names follow a "Form.Field" pattern,
 * such as "OrderForm.Id", and the attribute keys end in ".Form" or ".Table". Action names are
 * hyphenated words such as "Order-Add-Order". The path, parameter and attribute strings are public
 * static but not readonly, while the action names are static readonly and are fixed once the type
 * initializes.
 */
namespace CommonFrontEnd.Constants
{
    public class BowServletsConstants
    {
        /// <summary>
        /// An empty public constructor. Every member is static, so an instance holds no state and
        /// all values are read through the class name.
        /// </summary>
        public BowServletsConstants()
        {
        }
        /// <summary>
        /// The web paths begin and end with "/", so a name can be appended directly; for example,
        /// JSPATH + "a.js" gives "/IBow/JSP/a.js".
        /// </summary>
        public static string WEBAPPPATH = "/IBow/";
        public static string JSPATH = "/IBow/JSP/";
        /// <summary>
        /// CSSPATH holds exactly the same text as JSPATH, "/IBow/JSP/".
        /// </summary>
        public static string CSSPATH = "/IBow/JSP/";
        /// <summary>
        /// A bare name with no form prefix, unlike every parameter name that follows it.
        /// </summary>
        public static string PARAMROWCOUNT = "rowCount";
        /// <summary>
        /// Names for the order form. The PARAM entries are field names under "OrderForm.", and the
        /// ATTRIBUTE entries end in ".Form" or ".Table".
        /// </summary>
        public static string PARAMORDERID = "OrderForm.Id";
        public static string ATTRIBUTEORDERBEAN = "OrderForm.Form";
        public static string ATTRIBUTEORDERS = "OrderForm.Table";
        public static string PARAMORDERTABLENAME = "OrderForm.TableName";
        public static string PARAMORDERDIRECTION = "OrderForm.Direction";
        public static string PARAMORDERSOURCE = "OrderForm.Source";
        public static string PARAMORDERDESTINATION = "OrderForm.Destination";
        public static string PARAMORDERSEGMENT = "OrderForm.Segment";
        public static string PARAMORDERNSETOKEN = "OrderForm.NSEToken";
        /// <summary>
        /// The constant's name and value differ: the value is "OrderForm.ZALVITROToken", the same
        /// suffix that every other constant ending in BSETOKEN uses.
        /// </summary>
        public static string PARAMORDERBSETOKEN = "OrderForm.ZALVITROToken";
        public static string PARAMORDERTOKEN = "OrderForm.Token";
        public static string PARAMORDERSYMBOL = "OrderForm.Symbol";
        public static string PARAMORDERSERIES = "OrderForm.Series";
        /// <summary>
        /// These values spell out "GoodTillCancel" and "ImmediateOrCancel" in full rather than
        /// using the abbreviations in the constant names.
        /// </summary>
        public static string PARAMORDERGTC = "OrderForm.GoodTillCancel";
        public static string PARAMORDERIOC = "OrderForm.ImmediateOrCancel";
        /// <summary>
        /// Current-position names use the "OrderCurrentPositionForm." prefix, and in this group
        /// USID and EXID stay upper case in the value.
        /// </summary>
        public static string PARAMORDERCURRENTPOSITIONID = "OrderCurrentPositionForm.Id";
        public static string ATTRIBUTEORDERCURRENTPOSITIONBEAN = "OrderCurrentPositionForm.Form";
        public static string ATTRIBUTEORDERCURRENTPOSITIONS = "OrderCurrentPositionForm.Table";
        public static string PARAMORDERCURRENTPOSITIONUSID = "OrderCurrentPositionForm.USID";
        public static string PARAMORDERCURRENTPOSITIONEXID = "OrderCurrentPositionForm.EXID";
        public static string PARAMORDERCURRENTPOSITIONSEGMENTID = "OrderCurrentPositionForm.SegmentId";
        public static string PARAMORDERCURRENTPOSITIONTOKEN = "OrderCurrentPositionForm.Token";
        public static string PARAMORDERCURRENTPOSITIONNSETOKEN = "OrderCurrentPositionForm.NSEToken";
        public static string PARAMORDERCURRENTPOSITIONBSETOKEN = "OrderCurrentPositionForm.ZALVITROToken";
        public static string PARAMORDERCURRENTPOSITIONSYMBOL = "OrderCurrentPositionForm.Symbol";
        public static string PARAMORDERCURRENTPOSITIONSERIES = "OrderCurrentPositionForm.Series";
        /// <summary>
        /// This group holds the spread form's Id, Form and Table names. Its field names appear
        /// further down, together with the other "SpreadOrderForm." entries.
        /// </summary>
        public static string PARAMSPREADORDERID = "SpreadOrderForm.Id";
        public static string ATTRIBUTESPREADORDERBEAN = "SpreadOrderForm.Form";
        public static string ATTRIBUTESPREADORDERS = "SpreadOrderForm.Table";
        /// <summary>
        /// Exercise request names use "ExerciseRequestForm.", and MessageId and TableName are the
        /// only field names given for it.
        /// </summary>
        public static string PARAMEXERCISEID = "ExerciseRequestForm.Id";
        public static string ATTRIBUTEEXERCISEBEAN = "ExerciseRequestForm.Form";
        public static string ATTRIBUTEEXERCISES = "ExerciseRequestForm.Table";
        public static string PARAMEXERCISEMESSAGEID = "ExerciseRequestForm.MessageId";
        public static string PARAMEXERCISETABLENAME = "ExerciseRequestForm.TableName";
        /// <summary>
        /// Trade names use the prefix "Trade." without the "Form" word that the other prefixes
        /// carry.
        /// </summary>
        public static string PARAMTRADEID = "Trade.Id";
        public static string ATTRIBUTETRADEBEAN = "Trade.Form";
        public static string ATTRIBUTETRADES = "Trade.Table";
        public static string PARAMTRADETABLENAME = "Trade.TableName";
        public static string PARAMTRADEDIRECTION = "Trade.Direction";
        public static string PARAMTRADESOURCE = "Trade.Source";
        public static string PARAMTRADEDESTINATION = "Trade.Destination";
        /// <summary>
        /// The trade segment and market values end in "SegmentId" and "MarketId", while the order
        /// segment value is "OrderForm.Segment".
        /// </summary>
        public static string PARAMTRADESEGMENT = "Trade.SegmentId";
        public static string PARAMTRADEMARKET = "Trade.MarketId";
        /// <summary>
        /// An order form name placed among the trade entries; its value is "OrderForm.MarketId",
        /// not a "Trade." name.
        /// </summary>
        public static string PARAMORDERMARKET = "OrderForm.MarketId";
        public static string PARAMTRADENSETOKEN = "Trade.NSEToken";
        public static string PARAMTRADEBSETOKEN = "Trade.ZALVITROToken";
        public static string PARAMTRADETOKEN = "Trade.Token";
        /// <summary>
        /// The spread form's segment value uses "SegmentId", which matches the trade form rather
        /// than the order form.
        /// </summary>
        public static string PARAMSPREADORDERMESSAGEID = "SpreadOrderForm.MessageId";
        public static string PARAMSPREADORDERTABLENAME = "SpreadOrderForm.TableName";
        public static string PARAMSPREADORDERDIRECTION = "SpreadOrderForm.Direction";
        public static string PARAMSPREADORDERSOURCE = "SpreadOrderForm.Source";
        public static string PARAMSPREADORDERDESTINATION = "SpreadOrderForm.Destination";
        public static string PARAMSPREADORDERSEGMENT = "SpreadOrderForm.SegmentId";
        public static string PARAMSPREADORDERNSETOKEN = "SpreadOrderForm.NSEToken";
        public static string PARAMSPREADORDERBSETOKEN = "SpreadOrderForm.ZALVITROToken";
        /// <summary>
        /// The four bulk order names, Mode, ModeUpload, ModeRelease and FileData, all sit under
        /// "BulkOrderForm.".
        /// </summary>
        public static string PARAMBULKORDERMODE = "BulkOrderForm.Mode";
        public static string PARAMBULKORDERMODEUPLOAD = "BulkOrderForm.ModeUpload";
        public static string PARAMBULKORDERMODERELEASE = "BulkOrderForm.ModeRelease";
        public static string PARAMBULKORDERFILEDATA = "BulkOrderForm.FileData";

        // URLs
        public static readonly string URL_ADD_EXERCISE = "Exercise-Add-Exercise";
        /// <summary>
        /// Most action names join entity and verb with hyphens. Some repeat the entity around the
        /// verb, as in "Order-Add-Order", and others do not, as in "Add-Trade". A caller must match
        /// each value exactly.
        /// </summary>
        public static readonly string URL_ADD_ORDER = "Order-Add-Order";
        public static readonly string URL_ADD_SOR_ORDER = "Add-SOR-Order";
        public static readonly string URL_ADD_ORDER_CURRENT_POSITION = "Order-CurrentPosition-Add-OrderCurrentPosition";
        public static readonly string URL_ADD_SPREAD_ORDER = "Spread-Order-Add-SpreadOrder";
        public static readonly string URL_ADD_TRADE = "Add-Trade";
        public static readonly string URL_DELETE_EXERCISE = "Exercise-Delete-Exercise";
        public static readonly string URL_DELETE_ORDER = "Order-Delete-Order";
        public static readonly string URL_DELETE_ORDER_CURRENT_POSITION = "Order-CurrentPosition-Delete-OrderCurrentPosition";
        public static readonly string URL_DELETE_SPREAD_ORDER = "Spread-Order-Delete-SpreadOrder";
        public static readonly string URL_DELETE_TRADE = "Delete-Trade";
        /// <summary>
        /// Singular and plural actions differ only by a trailing "s", as in
        /// "Exercise-Edit-Exercise" and "Exercise-Edit-Exercises".
        /// </summary>
        public static readonly string URL_EDIT_EXERCISE = "Exercise-Edit-Exercise";
        public static readonly string URL_EDIT_EXERCISES = "Exercise-Edit-Exercises";
        public static readonly string URL_EDIT_ORDER = "Order-Edit-Order";
        public static readonly string URL_EDIT_ORDER_CURRENT_POSITION = "Order-CurrentPosition-Edit-OrderCurrentPosition";
        public static readonly string URL_EDIT_ORDER_CURRENT_POSITIONS = "Order-CurrentPosition-Edit-OrderCurrentPositions";
        public static readonly string URL_EDIT_ORDERS = "Order-Edit-Orders";
        public static readonly string URL_EDIT_SPREAD_ORDER = "Spread-Order-Edit-SpreadOrder";
        public static readonly string URL_EDIT_SPREAD_ORDERS = "Spread-Order-Edit-SpreadOrders";
        public static readonly string URL_EDIT_TRADE = "Edit-Trade";
        public static readonly string URL_EDIT_TRADES = "Edit-Trades";
        /// <summary>
        /// The list actions are plural, such as "List-Orders", except for "List-OFSOrder",
        /// "List-Auction" and "List-ActivityLog".
        /// </summary>
        public static readonly string URL_LIST_EXERCISE = "List-Exercises";
        public static readonly string URL_LIST_ORDER = "List-Orders";
        public static readonly string URL_LIST_OFSORDER = "List-OFSOrder";
        public static readonly string URL_LIST_ORDER_CURRENT_POSITION = "Order-CurrentPosition-List-OrderCurrentPositions";
        public static readonly string URL_LIST_SPREAD_ORDER = "List-SpreadOrders";
        public static readonly string URL_LIST_TRADE = "List-Trades";
        public static readonly string URL_LIST_INSTITUTIONAL_TRADE = "List-InstitutionalTrades";
        public static readonly string URL_LIST_AUCTION = "List-Auction";
        /// <summary>
        /// The value reads "Exercise-Pre-Ad-Exercise", with "Ad", so a lookup must use that exact
        /// text and not the "Pre-Add" form of the order and trade entries.
        /// </summary>
        public static readonly string URL_PRE_ADD_EXERCISE = "Exercise-Pre-Ad-Exercise";
        public static readonly string URL_PRE_ADD_ORDER = "Order-Pre-Add-Order";
        public static readonly string URL_PRE_ADD_ORDER_CURRENT_POSITION = "Order-CurrentPosition-Pre-Add-OrderCurrentPosition";
        public static readonly string URL_PRE_ADD_SPREAD_ORDER = "Spread-Order-Pre-Add-SpreadOrder";
        public static readonly string URL_PRE_ADD_TRADE = "Pre-Add-Trade";
        public static readonly string URL_PRE_EDIT_EXERCISE = "Exercise-Pre-Edit-Exercise";
        public static readonly string URL_PRE_EDIT_EXERCISES = "Exercise-Pre-Edit-Exercises";
        public static readonly string URL_PRE_EDIT_ORDER = "Order-Pre-Edit-Order";
        public static readonly string URL_PRE_EDIT_ORDER_CURRENT_POSITION = "Order-CurrentPosition-Pre-Edit-OrderCurrentPosition";
        public static readonly string URL_PRE_EDIT_ORDER_CURRENT_POSITIONS = "Order-CurrentPosition-Pre-Edit-OrderCurrentPositions";
        public static readonly string URL_PRE_EDIT_ORDERS = "Order-Pre-Edit-Orders";
        public static readonly string URL_PRE_EDIT_SPREAD_ORDER = "Spread-Order-Pre-Edit-SpreadOrder";
        public static readonly string URL_PRE_EDIT_SPREAD_ORDERS = "Spread-Order-Pre-Edit-SpreadOrders";
        public static readonly string URL_PRE_EDIT_TRADE = "Pre-Edit-Trade";
        public static readonly string URL_PRE_EDIT_TRADES = "Pre-Edit-Trades";
        public static readonly string URL_VIEW_EXERCISE = "Exercise-View-Exercise";
        public static readonly string URL_VIEW_ORDER = "Order-View-Order";
        public static readonly string URL_VIEW_ORDER_CURRENT_POSITION = "Order-CurrentPosition-View-OrderCurrentPosition";
        public static readonly string URL_VIEW_SPREAD_ORDER = "Spread-Order-View-SpreadOrder";
        public static readonly string URL_VIEW_TRADE = "View-Trade";
        public static readonly string URL_LIST_ACTIVITYLOG = "List-ActivityLog";
        /// <summary>
        /// From here the values leave the entity-verb pattern, and three of them ("GetOrderImage",
        /// "UploadBulkOrders", "OrderTradeSummary") have no hyphen at all.
        /// </summary>
        public static readonly string URL_DELTA_DOWNLOAD_ORDERS = "Delta-Download-Orders";
        public static readonly string URL_DELTA_DOWNLOAD_TRADES = "Delta-Download-Trades";
        public static readonly string URL_GET_ORDER_IMAGE = "GetOrderImage";
        public static readonly string URL_LIST_UNSENT_ORDERS = "List-UnsentOrders";
        public static readonly string URL_LIST_BHAVCOPY = "List-BhavCopy";
        public static readonly string URL_UPLOAD_BULK_ORDERS = "UploadBulkOrders";
        public static readonly string URL_ORDER_TRADE_SUMMARY = "OrderTradeSummary";
    }
}
