/*
 * Holds the keys for the user-alert screens: web app paths, parameter and attribute names for user
 * alerts and their messages, and request names for each operation on both. Like
 * AccesscontrolConstants it exposes only static fields read at run time, so its empty constructor
 * gives an object with no state.
 */
namespace Constants
{
    public class AlertsConstants
    {
        public AlertsConstants()
        {
        }

        /// <summary>
        /// JSPATH and CSSPATH keep the same values and trailing-slash form as in
        /// AccesscontrolConstants; only the app path differs, so WEBAPPPATH + JSPATH gives
        /// "Alerts/src/js/".
        /// </summary>
        public static string WEBAPPPATH = "Alerts/src/";
        public static string JSPATH = "js/";
        public static string CSSPATH = "js/";

        public static string PARAMROWCOUNT = "ROW_COUNT";
        public static string PARAMUSERALERTID = "UA_ID";
        public static string ATTRIBUTEUSERALERTBEAN = "USERALERTBEAN";
        public static string ATTRIBUTEUSERALERTS = "USERALERTS";
        public static string PARAMUSERALERTUSID = "UA_USID";
        public static string PARAMUSERALERTEXID = "UA_EXID";
        public static string PARAMUSERALERTSEGMENTID = "UA_SEGMENT";
        public static string PARAMUSERALERTTOKEN = "UA_TOKEN";
        /// <summary>
        /// Alongside the generic token, separate NSE and ZALVITRO token keys let one alert carry each
        /// exchange's token.
        /// </summary>
        public static string PARAMUSERALERTNSETOKEN = "UA_NSETOKEN";
        public static string PARAMUSERALERTBSETOKEN = "UA_BSETOKEN";
        public static string PARAMUSERALERTPRICETYPE = "UA_PRICE_TYPE";
        /// <summary>
        /// This key uses the URA_ prefix where the other alert keys use UA_.
        /// </summary>
        public static string PARAMUSERALERTTYPE = "URA_TYPE";
        /// <summary>
        /// UAM_ID and UAM_MESSAGE_ID are separate keys. The first is named like the other row ids,
        /// and the second is for the message id the row holds.
        /// </summary>
        public static string PARAMUSERALERTMESSAGEID = "UAM_ID";
        public static string ATTRIBUTEUSERALERTMESSAGEBEAN = "USERALERTMESSAGEBEAN";
        public static string ATTRIBUTEUSERALERTMESSAGES = "USERALERTMESSAGES";
        public static string PARAMUSERALERTMESSAGEUSID = "UAM_USID";
        public static string PARAMUSERALERTMESSAGEMESSAGEID = "UAM_MESSAGE_ID";
        public static string PARAMUSERALERTMESSAGEMESSAGE = "UAM_MESSAGE";

        /// <summary>
        /// User alert and user alert message each get ADD, DELETE, EDIT, LIST, PRE_ADD, PRE_EDIT
        /// and VIEW, plus plural EDIT and PRE_EDIT forms.
        /// </summary>
        public static string URL_ADD_USER_ALERT = "ADD_USER_ALERT";
        public static string URL_ADD_USER_ALERT_MESSAGE = "ADD_USER_ALERT_MESSAGE";
        /// <summary>
        /// Unlike the others, this value keeps the URL_ prefix, so code matching on the string must
        /// use "URL_LIST_USER_LOGIN_MESSAGE".
        /// </summary>
        public static string URL_LIST_USER_LOGIN_MESSAGE = "URL_LIST_USER_LOGIN_MESSAGE";
        public static string URL_DELETE_USER_ALERT = "DELETE_USER_ALERT";
        public static string URL_DELETE_USER_ALERT_MESSAGE = "DELETE_USER_ALERT_MESSAGE";
        public static string URL_EDIT_USER_ALERT = "EDIT_USER_ALERT";
        public static string URL_EDIT_USER_ALERT_MESSAGE = "EDIT_USER_ALERT_MESSAGE";
        public static string URL_EDIT_USER_ALERT_MESSAGES = "EDIT_USER_ALERT_MESSAGES";
        public static string URL_EDIT_USER_ALERTS = "EDIT_USER_ALERTS";
        public static string URL_LIST_USER_ALERT = "LIST_USER_ALERT";
        public static string URL_LIST_USER_ALERT_MESSAGE = "LIST_USER_ALERT_MESSAGE";
        public static string URL_PRE_ADD_USER_ALERT = "PRE_ADD_USER_ALERT";
        public static string URL_PRE_ADD_USER_ALERT_MESSAGE = "PRE_ADD_USER_ALERT_MESSAGE";
        public static string URL_PRE_EDIT_USER_ALERT = "PRE_EDIT_USER_ALERT";
        public static string URL_PRE_EDIT_USER_ALERT_MESSAGE = "PRE_EDIT_USER_ALERT_MESSAGE";
        public static string URL_PRE_EDIT_USER_ALERT_MESSAGES = "PRE_EDIT_USER_ALERT_MESSAGES";
        public static string URL_PRE_EDIT_USER_ALERTS = "PRE_EDIT_USER_ALERTS";
        public static string URL_VIEW_USER_ALERT = "VIEW_USER_ALERT";
        public static string URL_VIEW_USER_ALERT_MESSAGE = "VIEW_USER_ALERT_MESSAGE";
    }
}
