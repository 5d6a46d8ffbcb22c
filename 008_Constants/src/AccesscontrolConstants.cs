/*
 * Holds the string keys for the access-control screens: the paths to the web app and its scripts,
 * the parameter and attribute names for actions, roles, role actions, user actions, user roles,
 * right limits and right-limit logs, and the request names for every operation on them. Every
 * member is a public static field read by name, so the empty public constructor creates an object
 * with no state of its own. The fields are static rather than const, so code in other assemblies
 * reads each value at run time, and an assignment to one changes it for every later reader.
 */
namespace Constants
{
    public class AccesscontrolConstants
    {
        public AccesscontrolConstants()
        {
        }

        /// <summary>
        /// Each path ends in a slash, so if they are joined in order they need no separator:
        /// WEBAPPPATH + JSPATH gives "BackOffice/js/".
        /// </summary>
        public static string WEBAPPPATH = "BackOffice/";
        public static string JSPATH = "js/";
        public static string CSSPATH = "js/";

        /// <summary>
        /// Holds the same string as AlertsConstants.PARAMROWCOUNT, but changing one does not change
        /// the other.
        /// </summary>
        public static string PARAMROWCOUNT = "ROW_COUNT";

        /// <summary>
        /// Each entity group below pairs a short PARAM id key with two ATTRIBUTE keys: a singular
        /// ...BEAN key and a plural list key, here USERACTIONBEAN and USERACTIONS.
        /// </summary>
        public static string PARAMUSERACTIONID = "UAID";
        public static string ATTRIBUTEUSERACTIONBEAN = "USERACTIONBEAN";
        public static string ATTRIBUTEUSERACTIONS = "USERACTIONS";
        /// <summary>
        /// These two hold the same strings as PARAMUSERACTIONUACUSID and PARAMUSERACTIONUACACID
        /// further down, so the two names are interchangeable as keys. A change to one pair must be
        /// matched in the other to keep them so.
        /// </summary>
        public static string PARAMUSERACTIONCUSID = "UAC_USID";
        public static string PARAMUSERACTIONCACID = "UAC_ACID";

        public static string PARAMROLEID = "ROID";
        public static string ATTRIBUTEROLEBEAN = "ROLEBEAN";
        public static string ATTRIBUTEROLES = "ROLES";
        public static string PARAMROLENAME = "RO_NAME";

        public static string PARAMROLEACTIONID = "RACID";
        public static string ATTRIBUTEROLEACTIONBEAN = "ROLEACTIONBEAN";
        public static string ATTRIBUTEROLEACTIONS = "ROLEACTIONS";

        public static string PARAMRIGHTLIMITLOGID = "RLLID";
        public static string ATTRIBUTERIGHTLIMITLOGBEAN = "RIGHTLIMITLOGBEAN";
        public static string ATTRIBUTERIGHTLIMITLOGS = "RIGHTLIMITLOGS";

        public static string PARAMRIGHTLIMITID = "RLID";
        public static string ATTRIBUTERIGHTLIMITBEAN = "RIGHTLIMITBEAN";
        public static string ATTRIBUTERIGHTLIMITS = "RIGHTLIMITS";

        public static string ATTRIBUTEACTIONBEAN = "ACTIONBEAN";
        public static string ATTRIBUTEACTIONS = "ACTIONS";
        /// <summary>
        /// A_NAME, A_TYPE and A_CREATED_AT are the same strings as the column keys in ActionBean,
        /// so a name can be passed between the two without mapping. The id key AID differs from
        /// ActionBean.f_Id, which is A_ID.
        /// </summary>
        public static string PARAMACTIONID = "AID";
        public static string PARAMACTIONNAME = "A_NAME";
        public static string PARAMACTIONTYPE = "A_TYPE";
        public static string PARAMACTIONCREATEDAT = "A_CREATED_AT";

        public static string PARAMPROFILENAME = "PROFILENAME";
        /// <summary>
        /// USERADDROLES and USERDELETEROLES are separate keys, so the roles to add and the roles to
        /// remove for a user travel under different names.
        /// </summary>
        public static string PARAMUSERADDROLES = "USERADDROLES";
        public static string PARAMUSERDELETEROLES = "USERDELETEROLES";
        public static string PARAMUSERROLEID = "URID";
        public static string ATTRIBUTEUSERROLEBEAN = "USERROLEBEAN";
        public static string ATTRIBUTEUSERROLES = "USERROLES";
        public static string PARAMUSERROLEUSID = "UR_USID";
        public static string PARAMUSERROLEROID = "UR_ROID";

        public static string PARAMUSERACTIONUACID = "UAC_ID";
        public static string PARAMUSERACTIONUACUSID = "UAC_USID";
        public static string PARAMUSERACTIONUACACID = "UAC_ACID";
        public static string PARAMUSERACTIONUACGRANT = "UAC_GRANT";


        public static string PARAMTRADINGRIGHTPERMISSIONS= "TRADINGRIGHTPERMISSIONS";

        /// <summary>
        /// Request names cover seven entities: action, right limit, right-limit log, role, role
        /// action, user action and user role. Each entity has ADD, DELETE, EDIT, LIST, PRE_ADD,
        /// PRE_EDIT and VIEW, plus plural EDIT and PRE_EDIT forms, which makes 63 names in all.
        /// Each value is its field name without the URL_ prefix, so URL_EDIT_ROLES holds
        /// "EDIT_ROLES", and a new entity keeps the scheme by adding the same nine.
        /// </summary>
        public static string URL_ADD_ACTION = "ADD_ACTION";
        public static string URL_ADD_RIGHT_LIMIT = "ADD_RIGHT_LIMIT";
        public static string URL_ADD_RIGHT_LIMIT_LOG = "ADD_RIGHT_LIMIT_LOG";
        public static string URL_ADD_ROLE = "ADD_ROLE";
        public static string URL_ADD_ROLE_ACTION = "ADD_ROLE_ACTION";
        public static string URL_ADD_USER_ACTION = "ADD_USER_ACTION";
        public static string URL_ADD_USER_ROLE = "ADD_USER_ROLE";
        public static string URL_DELETE_ACTION = "DELETE_ACTION";
        public static string URL_DELETE_RIGHT_LIMIT = "DELETE_RIGHT_LIMIT";
        public static string URL_DELETE_RIGHT_LIMIT_LOG = "DELETE_RIGHT_LIMIT_LOG";
        public static string URL_DELETE_ROLE = "DELETE_ROLE";
        public static string URL_DELETE_ROLE_ACTION = "DELETE_ROLE_ACTION";
        public static string URL_DELETE_USER_ACTION = "DELETE_USER_ACTION";
        public static string URL_DELETE_USER_ROLE = "DELETE_USER_ROLE";
        public static string URL_EDIT_ACTION = "EDIT_ACTION";
        public static string URL_EDIT_ACTIONS = "EDIT_ACTIONS";
        public static string URL_EDIT_RIGHT_LIMIT = "EDIT_RIGHT_LIMIT";
        public static string URL_EDIT_RIGHT_LIMIT_LOG = "EDIT_RIGHT_LIMIT_LOG";
        public static string URL_EDIT_RIGHT_LIMIT_LOGS = "EDIT_RIGHT_LIMIT_LOGS";
        public static string URL_EDIT_RIGHT_LIMITS = "EDIT_RIGHT_LIMITS";
        public static string URL_EDIT_ROLE = "EDIT_ROLE";
        public static string URL_EDIT_ROLE_ACTION = "EDIT_ROLE_ACTION";
        public static string URL_EDIT_ROLE_ACTIONS = "EDIT_ROLE_ACTIONS";
        public static string URL_EDIT_ROLES = "EDIT_ROLES";
        public static string URL_EDIT_USER_ACTION = "EDIT_USER_ACTION";
        public static string URL_EDIT_USER_ACTIONS = "EDIT_USER_ACTIONS";
        public static string URL_EDIT_USER_ROLE = "EDIT_USER_ROLE";
        public static string URL_EDIT_USER_ROLES = "EDIT_USER_ROLES";
        public static string URL_LIST_ACTION = "LIST_ACTION";
        public static string URL_LIST_RIGHT_LIMIT = "LIST_RIGHT_LIMIT";
        public static string URL_LIST_RIGHT_LIMIT_LOG = "LIST_RIGHT_LIMIT_LOG";
        public static string URL_LIST_ROLE = "LIST_ROLE";
        public static string URL_LIST_ROLE_ACTION = "LIST_ROLE_ACTION";
        public static string URL_LIST_USER_ACTION = "LIST_USER_ACTION";
        public static string URL_LIST_USER_ROLE = "LIST_USER_ROLE";
        public static string URL_PRE_ADD_ACTION = "PRE_ADD_ACTION";
        public static string URL_PRE_ADD_RIGHT_LIMIT = "PRE_ADD_RIGHT_LIMIT";
        public static string URL_PRE_ADD_RIGHT_LIMIT_LOG = "PRE_ADD_RIGHT_LIMIT_LOG";
        public static string URL_PRE_ADD_ROLE = "PRE_ADD_ROLE";
        public static string URL_PRE_ADD_ROLE_ACTION = "PRE_ADD_ROLE_ACTION";
        public static string URL_PRE_ADD_USER_ACTION = "PRE_ADD_USER_ACTION";
        public static string URL_PRE_ADD_USER_ROLE = "PRE_ADD_USER_ROLE";
        public static string URL_PRE_EDIT_ACTION = "PRE_EDIT_ACTION";
        public static string URL_PRE_EDIT_ACTIONS = "PRE_EDIT_ACTIONS";
        public static string URL_PRE_EDIT_RIGHT_LIMIT = "PRE_EDIT_RIGHT_LIMIT";
        public static string URL_PRE_EDIT_RIGHT_LIMIT_LOG = "PRE_EDIT_RIGHT_LIMIT_LOG";
        public static string URL_PRE_EDIT_RIGHT_LIMIT_LOGS = "PRE_EDIT_RIGHT_LIMIT_LOGS";
        public static string URL_PRE_EDIT_RIGHT_LIMITS = "PRE_EDIT_RIGHT_LIMITS";
        public static string URL_PRE_EDIT_ROLE = "PRE_EDIT_ROLE";
        public static string URL_PRE_EDIT_ROLE_ACTION = "PRE_EDIT_ROLE_ACTION";
        public static string URL_PRE_EDIT_ROLE_ACTIONS = "PRE_EDIT_ROLE_ACTIONS";
        public static string URL_PRE_EDIT_ROLES = "PRE_EDIT_ROLES";
        public static string URL_PRE_EDIT_USER_ACTION = "PRE_EDIT_USER_ACTION";
        public static string URL_PRE_EDIT_USER_ACTIONS = "PRE_EDIT_USER_ACTIONS";
        public static string URL_PRE_EDIT_USER_ROLE = "PRE_EDIT_USER_ROLE";
        public static string URL_PRE_EDIT_USER_ROLES = "PRE_EDIT_USER_ROLES";
        public static string URL_VIEW_ACTION = "VIEW_ACTION";
        public static string URL_VIEW_RIGHT_LIMIT = "VIEW_RIGHT_LIMIT";
        public static string URL_VIEW_RIGHT_LIMIT_LOG = "VIEW_RIGHT_LIMIT_LOG";
        public static string URL_VIEW_ROLE = "VIEW_ROLE";
        public static string URL_VIEW_ROLE_ACTION = "VIEW_ROLE_ACTION";
        public static string URL_VIEW_USER_ACTION = "VIEW_USER_ACTION";
        public static string URL_VIEW_USER_ROLE = "VIEW_USER_ROLE";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string PARAMPROFILEID = "profileid";
    }
}
