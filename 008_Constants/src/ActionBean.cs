/*
 * Column keys for action records, each with the A_ prefix, plus a count of them and one request
 * name.
 */
namespace Constants
{
    public class ActionBean
    {
        public ActionBean()
        {
        }
        public static string f_Id = "A_ID";
        public static string f_Name = "A_NAME";
        public static string f_Type = "A_TYPE";
        public static string f_CreatedAt = "A_CREATED_AT";
        public static string f_CreatedBy = "A_CREATED_BY";
        public static string f_LastUpdatedAt = "A_LAST_UPDATED_AT";
        public static string f_LastUpdatedBy = "A_LAST_UPDATED_BY";
        public static string f_Field1 = "A_FIELD1";
        public static string f_Field2 = "A_FIELD2";
        public static string f_Field3 = "A_FIELD3";
        public static string f_Field4 = "A_FIELD4";
        public static string f_RowState = "A_ROW_STATE";

        /// <summary>
        /// 12 equals the keys above, f_Id through f_RowState, so adding a column means raising it.
        /// </summary>
        public static int NUMBER_OF_ACTION_PARAMETERS = 12;

        public static string SERVLET_GET_ACTIONS = "GET_ACTIONS";
    }
}
