/*
 * Collects request names, two record keys, a default limit, and message, market and label texts
 * for rights and limits, all as public static fields read through the class. The empty constructor
 * yields an instance that holds no data.
 */
namespace Constants
{
    public class RightsLimits
    {
	public RightsLimits()
	{
	}
	
	/// <summary>
	/// This count is fixed by hand and is not tied to any list in this class.
	/// </summary>
	public static int NUMBER_OF_RIGHTSLIMITS_PARAMETERS = 37;

        /// <summary>
        /// The add, edit and delete names join the verb to "RightsLimits". The pre-edit name is
        /// "EditPreRightsLimits", with Pre after Edit, so it cannot be built from that pattern.
        /// </summary>
        public static string SERVLET_NAME_ADD_RIGHTSLIMITS = "AddRightsLimits";
        public static string SERVLET_NAME_EDIT_RIGHTSLIMITS = "EditRightsLimits";
        public static string SERVLET_NAME_PREEDIT_RIGHTSLIMITS = "EditPreRightsLimits";
        public static string SERVLET_NAME_DELETE_RIGHTSLIMITS = "DeleteRightsLimits";

	/// <summary>
	/// These equal RightLimitBean.f_Id and f_Permissions ("id" and "permissions"), so either class
	/// yields the same key.
	/// </summary>
	public static string RLID = "id";
        public static string RL_PERMISSIONS = "permissions";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static int DEFAULT_LIMIT = 0;
        public static string ERROR_FUTURE_DETAILS = "Error future details";
        public static string ERROR_OPTION_DETAILS = "Error option details";
        public static string ERROR_SELECT_LEVEL = "Error select level";
        public static string ERROR_SELECT_LEVEL_FOR_MARKET = "Error select level for market";
        public static string ERROR_SELECT_LOGIN_BACKOFFICEID = "Error select login backofficeid";
        public static string ERROR_SELECT_MARKET = "Error select market";
        public static string LIMIT_MKT_COM = "LIMIT_MKT_COM";
        public static string LIMIT_MKT_CVV = "LIMIT_MKT_CVV";
        public static string LIMIT_MKT_EGR = "LIMIT_MKT_EGR";
        public static string LIMIT_MKT_FCH = "LIMIT_MKT_FCH";
        public static string LIMIT_MKT_FTY = "LIMIT_MKT_FTY";
        public static string LIMIT_MKT_ITP = "LIMIT_MKT_ITP";
        public static string LIMIT_MKT_LME = "LIMIT_MKT_LME";
        public static string SEARCH_SOURCE = "SEARCH_SOURCE";
        public static string SELECT_CATEGORY = "Select category";
        public static string SELECT_INSTRUMENT = "Select instrument";
        public static string SELECT_MARKET_CATEGORY = "Select market category";
        public static string SELECT_NEW_CONTRACT = "Select new contract";
        public static string SELECT_SYMBOL = "Select symbol";
        public static string WARN_SELECT_EXCHANGE = "Warn select exchange";
    }
}
