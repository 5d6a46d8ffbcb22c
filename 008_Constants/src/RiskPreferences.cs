/*
 * Holds the request names, record keys and request parameter names for risk preferences as public
 * static strings, with nothing stored per instance.
 */
namespace Constants
{
    public class RiskPreferences
    {

	/// <summary>
	/// RiskPreferences constructor.
	/// </summary>
        public RiskPreferences()
        {
        }

        /// <summary>
        /// The pre-edit name is "EditPreRiskPreferences" and the list name starts with "Get", so
        /// neither follows the verb-then-RiskPreferences form of the other three.
        /// </summary>
        public static string SERVLET_NAME_ADD_RISKPREFERENCES = "AddRiskPreferences";
        public static string SERVLET_NAME_EDIT_RISKPREFERENCES = "EditRiskPreferences";
        public static string SERVLET_NAME_PREEDIT_RISKPREFERENCES = "EditPreRiskPreferences";
        public static string SERVLET_NAME_DELETE_RISKPREFERENCES = "DeleteRiskPreferences";
        public static string SERVLET_NAME_LIST_RISKPREFERENCES = "GetRiskPreferences";

        /// RiskPreferences class Field Names

        public static string f_Id = "id";
        public static string f_USId = "usid";
        public static string f_Exchange = "exchange";
        public static string f_Market = "market";
        public static string f_Product = "product";
        public static string f_Bitvalue = "bitvalue";

        /// <summary>
        /// The exchange, market and product parameter names equal the f_Exchange, f_Market and
        /// f_Product keys. The user, however, is passed as "usloginid" here but keyed "usid" above.
        /// </summary>
        public static string PARAMBACKOFFICEID = "backofficeid";
        public static string PARAMEXCHANGE = "exchange";
        public static string PARAMMARKET = "market";
        public static string PARAMPRODUCT = "product";
        public static string PARAMUSLOGINID = "usloginid";
    }
}
