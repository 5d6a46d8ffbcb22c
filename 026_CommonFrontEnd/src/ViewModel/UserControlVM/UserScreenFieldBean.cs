/*
 * Holds the column names of a user-screen-field record as static strings, plus the count of those
 * names. The fields are static and not readonly, so any code can reassign them at runtime.
 */
namespace CommonFrontEnd.ViewModel.UserControlVM
{
    public class UserScreenFieldBean
    {
        public UserScreenFieldBean()
        {
        }

        public static string f_Id = "ID";
        public static string f_UsId = "USID";
        public static string f_ModeId = "MODEID";
        public static string f_ScrId = "SCRID";
        public static string f_SfId = "SFID";
        public static string f_Position = "POSITION";
        public static string f_CreatedBy = "CREATEDBY";
        public static string f_CreatedAt = "CREATEDAT";
        public static string f_LastUpdatedBy = "LASTUPDATEDBY";
        public static string f_LastUpdatedAt = "LASTUPDATEDAT";
        public static string f_Field1 = "FIELD1";
        public static string f_Field2 = "FIELD2";
        public static string f_Field3 = "FIELD3";
        public static string f_Field4 = "FIELD4";
        public static string f_RowState = "ROWSTATE";
        /// <summary>
        /// Equals the fifteen names above, so adding or removing a name means changing this count
        /// too.
        /// </summary>
        public static int NUMBER_OF_USERSCREENFIELD_PARAMETERS = 15;
    }
}
