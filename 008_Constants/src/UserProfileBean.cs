/*
 * Holds the column names of a user profile record as public static strings, set once during type
 * initialization.
 */
namespace Constants
{
    public class UserProfileBean
    {
        public UserProfileBean()
        {
        }
        public static string f_Id = "Id";
        public static string f_UsId = "UsId";
        public static string f_ProfileTypeId = "ProfileTypeId";
        public static string f_ProfileId = "ProfileId";
        public static string f_CreatedBy = "CreatedBy";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "RowState";
        /// <summary>
        /// Holds the same "CreatedBy" as f_CreatedBy, so the two stay equal only if both are edited
        /// together.
        /// </summary>
        public static string t_CreatorColumnName = "CreatedBy";
        public static string f_CheckFlag = "CheckFlag";
        /// <summary>
        /// Description and name columns, separate from the two id columns above.
        /// </summary>
        public static string f_ProfileTypeDescription = "ProfileTypeDescription";
        public static string f_ProfileName = "ProfileName";

    }
}
