/*
 * Holds the column names of a user screen-field record as public static strings, set once during
 * type initialization.
 */
namespace Constants
{
    public class UserScreenFieldBean
    {
        public UserScreenFieldBean()
        {
        }

        public static string f_Id = "Id";
        public static string f_UsId = "UsId";
        public static string f_ModeId = "ModeId";
        public static string f_ScrId = "ScrId";
        public static string f_SfId = "SfId";
        public static string f_Position = "Position";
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
        /// The value 15 equals the number of f_ names above. Nothing in the code keeps the two in
        /// step.
        /// </summary>
        public static int NUMBER_OF_USERSCREENFIELD_PARAMETERS = 15;
    }
}
