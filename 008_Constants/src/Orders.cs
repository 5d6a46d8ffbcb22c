using System;

namespace Constants
{
    /// <summary>
    /// Request names, message field keys and fixed values used when entering and changing orders.
    /// </summary>
    public class Orders
    {
        public static String SERVLET_NAME_PRE_EDIT_ORDER = a.b.묤뭖();
        /// <summary>
        /// OE_ID and OE_TRANSCODE read the same a.b members as OrderBean.f_Id and
        /// OrderBean.f_TransactionCode.
        /// </summary>
        public static String OE_ID = a.b.뫼뫼();
        public static String OE_TRANSCODE = a.b.뫼묮();
        /// <summary>
        /// A count kept apart from OrderBean.NUMBER_OF_ORDER_PARAMETERS.
        /// </summary>
        public static int NUMBER_OF_ORDER_PARAMETERS = 82;
        public static String SERVLET_NAME_ADD_ORDER = a.b.묤뭁();
        public static string SERVLET_NAME_EDIT_ORDER = a.b.묤뭤();
        public static string SERVLET_NAME_DELETE_ORDER = a.b.묤뭔();
        public static string SERVLET_NAME_DELETE_UNSENTORDER = a.b.묤묓();
        /// <summary>
        /// Transaction codes compared against an order's transaction code. Changing them changes
        /// which orders are treated as modifications or cancellations.
        /// </summary>
        public static int ORDER_MODIFICATION_TRANSCODE = 2040;
        public static int ORDER_CANCELLATION_TRANSCODE = 2070;
        public static string SERVLET_NAME_ADMINDELETE_ORDER = a.b.묤뭭();
        public static string SERVLET_NAME_ADMINSQUAREOFF_ORDER = a.b.묤뭜();
        public static String SERVLET_NAME_ARBITRAGE_ORDER_ENTRY = a.b.묤묅();

    }
}
