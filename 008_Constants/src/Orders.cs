/*
 * Adds servlet names, two order key aliases, a parameter count and two transaction code numbers to
 * the partial class Orders, followed by literal keys and texts. The servlet names and aliases come
 * from calls on a.b at type initialization. OE_ID and OE_TRANSCODE call the same a.b members as
 * OrderBean.f_Id and OrderBean.f_TransactionCode. The literals divide into keys whose value equals
 * the field name and sentence-case texts such as CANCEL_ORDER.
 */
using System;

namespace Constants
{
    public partial class Orders
    {
        public static String SERVLET_NAME_PRE_EDIT_ORDER = a.b.묤뭖();
        public static String OE_ID = a.b.뫼뫼();
        public static String OE_TRANSCODE = a.b.뫼묮();
        /// <summary>
        /// Independent of OrderBean.NUMBER_OF_ORDER_PARAMETERS; neither value is computed from the
        /// other.
        /// </summary>
        public static int NUMBER_OF_ORDER_PARAMETERS = 82;
        public static String SERVLET_NAME_ADD_ORDER = a.b.묤뭁();
        public static string SERVLET_NAME_EDIT_ORDER = a.b.묤뭤();
        public static string SERVLET_NAME_DELETE_ORDER = a.b.묤뭔();
        public static string SERVLET_NAME_DELETE_UNSENTORDER = a.b.묤묓();
        /// <summary>
        /// The transaction codes are static int fields, not const, so they cannot be used as case
        /// labels in a switch; compare them with equality tests instead.
        /// </summary>
        public static int ORDER_MODIFICATION_TRANSCODE = 2040;
        public static int ORDER_CANCELLATION_TRANSCODE = 2070;
        public static string SERVLET_NAME_ADMINDELETE_ORDER = a.b.묤뭭();
        public static string SERVLET_NAME_ADMINSQUAREOFF_ORDER = a.b.묤뭜();
        public static String SERVLET_NAME_ARBITRAGE_ORDER_ENTRY = a.b.묤묅();

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String ACTION = "ACTION";
        public static String BACKOFFICE = "BACKOFFICE";
        public static String CANCEL_ALL_ORDERS = "Cancel all orders";
        public static String CANCEL_ORDER = "Cancel order";
        public static String DEFAULT_DESTINATION = "DEFAULT_DESTINATION";
        public static String INITIAL_STATUS = "INITIAL_STATUS";
        public static String INT_ORDER_REF_ID = "INT_ORDER_REF_ID";
        public static String INT_STATUS_ID = "INT_STATUS_ID";
        public static String INT_VALIDITY_ID = "INT_VALIDITY_ID";
        public static String MODIFIED_VAL_STS_APPROVED_BY_TRADER = "MODIFIED_VAL_STS_APPROVED_BY_TRADER";
        public static String NO_ORDERS_TO_CANCEL = "No orders to cancel";
        public static String OE_DESTINATION = "OE_DESTINATION";
        public static String RMS_BULK_CANCEL_ORDER = "Rms bulk cancel order";
        /// <summary>
        /// Unlike the other keys here, the value "orderDeleteAll" is camel case and does not repeat
        /// the field name.
        /// </summary>
        public static String SERVLET_ORDER_DELETE_All = "orderDeleteAll";
        public static String STATUS_APPROVED = "STATUS_APPROVED";
        public static String STATUS_NEGOTIABLE_CANCELLED = "Status negotiable cancelled";
        public static String STATUS_REJECT = "STATUS_REJECT";
        public static String TRANSANO_NOT_AVAILABLE = "Transano not available";
    }
}
