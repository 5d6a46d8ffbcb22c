/*
 * Collects strings grouped under PARAM, ATTRIBUTE, URL_ and SERVLET_NAME prefixes for orders,
 * current positions, spread orders, exercises and trades, as public static fields of the partial
 * class OrderConstants. Every value comes from a call on a.b at type initialization; nothing is
 * computed or checked here. Because the class is partial, other declarations may add fields to the
 * same type, and the language does not fix the order in which different parts run their
 * initializers. The fields are mutable, so a reassignment is seen by every reader.
 */
namespace Constants
{
    /// <summary>
    /// This is the holder class for all web traffic constants.
    /// </summary>
    public partial class OrderConstants
    {
        /// <summary>
        /// JSPATH and CSSPATH are both set by calling the same a.b member, so they take their
        /// values from the same call target.
        /// </summary>
        public static string WEBAPPPATH                     = a.b.뭚();
        public static string JSPATH                         = a.b.뫼뭬();
        public static string CSSPATH                        = a.b.뫼뭬();

        // Parameter fields
        public static string PARAMROWCOUNT                  = a.b.뭢();

        /// <summary>
        /// Each entity block has the same shape: one PARAM…ID key, then an ATTRIBUTE…BEAN key and a
        /// plural ATTRIBUTE key. The pattern repeats below for current positions, spread orders,
        /// exercises and trades.
        /// </summary>
        public static string PARAMORDERID                   = a.b.뫼뭦();
        public static string ATTRIBUTEORDERBEAN             = a.b.뫼뭃();
        public static string ATTRIBUTEORDERS                = a.b.뫼묟();

        public static string PARAMORDERTABLENAME            = a.b.뫼뭏();
        public static string PARAMORDERDIRECTION            = a.b.뫼묂();
        public static string PARAMORDERSOURCE               = a.b.뫼뭲();
        public static string PARAMORDERDESTINATION          = a.b.뫼뫿();

        public static string PARAMORDERSEGMENT              = a.b.뫼뭈();
        public static string PARAMORDERNSETOKEN             = a.b.뫼묧();
        /// <summary>
        /// Beside the generic token key sit an NSE token key and a BSE token key. The same three
        /// recur for current positions and trades, while spread orders have only the NSE and BSE
        /// keys.
        /// </summary>
        public static string PARAMORDERBSETOKEN             = a.b.뫼무();
        public static string PARAMORDERTOKEN                = a.b.뫼묷();
        public static string PARAMORDERSYMBOL               = a.b.뫼뭕();
        public static string PARAMORDERSERIES               = a.b.뫼묭();

        public static string PARAMORDERGTC                  = a.b.묖묑();
        public static string PARAMORDERIOC                  = a.b.묖뭜();


        public static string PARAMORDERCURRENTPOSITIONID    = a.b.뫼뫽();
        public static string ATTRIBUTEORDERCURRENTPOSITIONBEAN = a.b.묤묈();
        public static string ATTRIBUTEORDERCURRENTPOSITIONS = a.b.묤뭌();

        public static string PARAMORDERCURRENTPOSITIONUSID  = a.b.묤묹();
        public static string PARAMORDERCURRENTPOSITIONEXID  = a.b.묤뭣();
        public static string PARAMORDERCURRENTPOSITIONSEGMENTID = a.b.묤뭟();
        public static string PARAMORDERCURRENTPOSITIONTOKEN = a.b.묤뭩();
        public static string PARAMORDERCURRENTPOSITIONNSETOKEN = a.b.묤묙();
        public static string PARAMORDERCURRENTPOSITIONBSETOKEN = a.b.묤묖();
        public static string PARAMORDERCURRENTPOSITIONSYMBOL = a.b.묤뭯();
        public static string PARAMORDERCURRENTPOSITIONSERIES = a.b.묤뭳();


        /// <summary>
        /// The spread-order block mirrors the order block: its TABLENAME, DIRECTION, SOURCE,
        /// DESTINATION, SEGMENT and two exchange token keys all have order counterparts, and it
        /// adds a MESSAGEID key as the exercise block does.
        /// </summary>
        public static string PARAMSPREADORDERID             = a.b.묤묩();
        public static string ATTRIBUTESPREADORDERBEAN       = a.b.묤뭆();
        public static string ATTRIBUTESPREADORDERS          = a.b.묤묍();

        public static string PARAMEXERCISEID                = a.b.묤뭇();
        public static string ATTRIBUTEEXERCISEBEAN          = a.b.묤묑();
        public static string ATTRIBUTEEXERCISES             = a.b.묤뭑();
        public static string PARAMEXERCISEMESSAGEID         = a.b.묤뫼();
        public static string PARAMEXERCISETABLENAME         = a.b.묤묤();

        /// <summary>
        /// The trade block repeats the order block's TABLENAME, DIRECTION, SOURCE, DESTINATION and
        /// SEGMENT keys and adds a MARKET key.
        /// </summary>
        public static string PARAMTRADEID                   = a.b.묤묘();
        public static string ATTRIBUTETRADEBEAN             = a.b.묤묫();
        public static string ATTRIBUTETRADES                = a.b.묤묿();

        public static string PARAMTRADETABLENAME            = a.b.묤묜();

        public static string PARAMTRADEDIRECTION            = a.b.묤묳();
        public static string PARAMTRADESOURCE               = a.b.묤뭚();
        public static string PARAMTRADEDESTINATION          = a.b.묤묽();

        public static string PARAMTRADESEGMENT              = a.b.묤뭢();
        public static string PARAMTRADEMARKET               = a.b.묤뭎();
        /// <summary>
        /// PARAMORDERMARKET belongs to the order group by name although it sits among the trade
        /// keys. Its place here affects only the order in which initializers run.
        /// </summary>
        public static string PARAMORDERMARKET               = a.b.묤뭡();
        public static string PARAMTRADENSETOKEN             = a.b.묤뭂();
        public static string PARAMTRADEBSETOKEN             = a.b.묤뭶();
        public static string PARAMTRADETOKEN                = a.b.묤뭄();

        public static string PARAMSPREADORDERMESSAGEID      = a.b.묤뭘();
        public static string PARAMSPREADORDERTABLENAME      = a.b.묤묐();

        public static string PARAMSPREADORDERDIRECTION      = a.b.묤묮();
        public static string PARAMSPREADORDERSOURCE         = a.b.묤묄();
        public static string PARAMSPREADORDERDESTINATION    = a.b.묤묻();

        public static string PARAMSPREADORDERSEGMENT        = a.b.묤뭫();

        public static string PARAMSPREADORDERNSETOKEN       = a.b.묤뭊();
        public static string PARAMSPREADORDERBSETOKEN       = a.b.묤묛();

        public static string PARAMBULKORDERMODE             = a.b.묤묞();
        public static string PARAMBULKORDERMODEUPLOAD       = a.b.묤묪();
        public static string PARAMBULKORDERMODERELEASE      = a.b.묤뭅();
        public static string PARAMBULKORDERFILEDATA         = a.b.묤묺();

        public static string PARAMDWDNEWTRADEFILEFORMAT     = a.b.묤뭵();


        /// <summary>
        /// URL keys are grouped by action: ADD, DELETE, EDIT, LIST, PRE_ADD, PRE_EDIT and VIEW.
        /// Each group covers at least the exercise, order, current position, spread order and trade
        /// variants, and EDIT and PRE_EDIT also carry a plural form of each.
        /// </summary>
        public static string URL_ADD_EXERCISE               = a.b.묤묵();
        public static string URL_ADD_ORDER                  = a.b.묹묿();
        public static string URL_ADD_SOR_ORDER              = a.b.묤뭗();
        public static string URL_ADD_ORDER_CURRENT_POSITION = a.b.묤뭨();
        public static string URL_ADD_SPREAD_ORDER           = a.b.묤뭮();
        public static string URL_ADD_TRADE                  = a.b.묤묕();

        public static string URL_DELETE_EXERCISE            = a.b.묤묯();
        public static string URL_DELETE_ORDER               = a.b.묤뭝();
        public static string URL_DELETE_ORDER_CURRENT_POSITION = a.b.묤뭞();
        public static string URL_DELETE_SPREAD_ORDER        = a.b.묤묲();
        public static string URL_DELETE_TRADE               = a.b.묤묆();

        public static string URL_EDIT_EXERCISE              = a.b.묤뭛();
        public static string URL_EDIT_EXERCISES             = a.b.묤뫺();
        public static string URL_EDIT_ORDER                 = a.b.묤뭒();
        public static string URL_EDIT_ORDER_CURRENT_POSITION= a.b.묤뫸();
        public static string URL_EDIT_ORDER_CURRENT_POSITIONS= a.b.묤뭀();
        public static string URL_EDIT_ORDERS                = a.b.묤묰();
        public static string URL_EDIT_SPREAD_ORDER          = a.b.묤묶();
        public static string URL_EDIT_SPREAD_ORDERS         = a.b.묤묝();
        public static string URL_EDIT_TRADE                 = a.b.묤뭠();
        public static string URL_EDIT_TRADES                = a.b.묤뭴();

        public static string URL_LIST_EXERCISE              = a.b.묤묀();
        public static string URL_LIST_ORDER                 = a.b.뭆물();
        public static string URL_LIST_OFSORDER              = a.b.묤뭷();
        public static string URL_LIST_ORDER_CURRENT_POSITION= a.b.묤물();
        public static string URL_LIST_SPREAD_ORDER          = a.b.묤묥();
        public static string URL_LIST_TRADE                 = a.b.묤묨();
        public static string URL_LIST_INSTITUTIONAL_TRADE   = a.b.묤묣();
        public static string URL_LIST_AUCTION               = a.b.묤묚();

        public static string URL_PRE_ADD_EXERCISE           = a.b.묤묢();
        public static string URL_PRE_ADD_ORDER              = a.b.묤뭰();
        public static string URL_PRE_ADD_ORDER_CURRENT_POSITION = a.b.묤뭐();
        public static string URL_PRE_ADD_SPREAD_ORDER       = a.b.묤묎();
        public static string URL_PRE_ADD_TRADE              = a.b.묤뭓();

        public static string URL_PRE_EDIT_EXERCISE          = a.b.묤묗();
        public static string URL_PRE_EDIT_EXERCISES         = a.b.묤묊();
        public static string URL_PRE_EDIT_ORDER             = a.b.묤뭥();
        public static string URL_PRE_EDIT_ORDER_CURRENT_POSITION = a.b.묤묇();
        public static string URL_PRE_EDIT_ORDER_CURRENT_POSITIONS = a.b.묤뭧();
        public static string URL_PRE_EDIT_ORDERS            = a.b.묤묦();
        public static string URL_PRE_EDIT_SPREAD_ORDER      = a.b.묤묏();
        public static string URL_PRE_EDIT_SPREAD_ORDERS     = a.b.묤묉();
        public static string URL_PRE_EDIT_TRADE             = a.b.묤묠();
        public static string URL_PRE_EDIT_TRADES            = a.b.묤뫻();

        public static string URL_VIEW_EXERCISE              = a.b.묤뭍();
        public static string URL_VIEW_ORDER                 = a.b.묤묡();
        public static string URL_VIEW_ORDER_CURRENT_POSITION= a.b.묤뭋();
        public static string URL_VIEW_SPREAD_ORDER          = a.b.묤뫾();
        public static string URL_VIEW_TRADE                 = a.b.묤묬();

        /// <summary>
        /// From here the keys stand alone rather than in per-entity groups.
        /// </summary>
        public static string URL_LIST_ACTIVITYLOG           = a.b.묤문();
        public static string URL_DELTA_DOWNLOAD_ORDERS      = a.b.묤묌();
        public static string URL_DELTA_DOWNLOAD_TRADES      = a.b.묤뫹();
        public static string URL_GET_ORDER_IMAGE            = a.b.묤묋();
        public static string URL_LIST_UNSENT_ORDERS         = a.b.묤묾();
        public static string URL_LIST_BHAVCOPY = a.b.묩뫸();
        public static string URL_UPLOAD_BULK_ORDERS         = a.b.묤묔();
        public static string URL_ORDER_TRADE_SUMMARY        = a.b.묤묁();

        public static string SERVLET_NAME_CHECK_NEW_RELEASE = a.b.묤묒();
        public static string SERVLET_NAME_NEW_RELEASE_CHANGES = a.b.묤뭙();
    }
}
