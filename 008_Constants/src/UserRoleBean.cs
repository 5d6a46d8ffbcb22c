/*
 * Holds the column names of a user-role record and its request paths as public static strings, set
 * once during type initialization in declaration order.
 */
namespace Constants
{
    public class UserRoleBean
    {
        public UserRoleBean()
        {
        }

        public static string f_Id = "Id";
        public static string f_UsId = "UsId";
        public static string f_RoId = "RoId";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_CreatedBy = "CreatedBy";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "RowState";
        /// <summary>
        /// The value 12 equals the number of f_ names above. Nothing in the code ties the two, so
        /// adding a column name leaves this number unchanged.
        /// </summary>
        public static int NUMBER_OF_USERROLE_PARAMETERS = 12;

        public static string SERVLET_GET_USERROLES_DETAILS = "/UserManager/getUserRolesDetails";
        public static string SERVLET_VIEW_USERROLES = "/UserManager/viewUserRoles";
        public static string SERVLET_EDIT_USERROLES = "/UserManager/editUserRoles";
        public static string SERVLET_ADD_USERROLES = "/UserManager/addUserRoles";
        public static string SERVLET_DELETE_USERROLES = "/UserManager/deleteUserRoles";
        /// <summary>
        /// Takes the value of SERVLET_GET_USERROLES_DETAILS, "/UserManager/getUserRolesDetails".
        /// That works only because that field is declared above this one; declared after it, this
        /// field would start as null.
        /// </summary>
        public static string SERVLET_GETROLES_AND_USERS = SERVLET_GET_USERROLES_DETAILS;
        public static string SERVLET_GET_SEARCH_USERS = "/UserManager/searchUsers";
        public static string SERVLET_GET_SEARCH_ROLES = "/UserManager/searchSearchRoles";
        public static string SERVLET_SAVE_ROLE_USERS = "/UserManager/saveRoleUsers";

    }
}
