/*
 * Holds the column names, one list path and screen keys for a warehouse record as public static
 * strings, set once during type initialization.
 */
namespace Constants
{
    public class WarehouseBean
    {
        public WarehouseBean()
        {
        }
        public static string f_WarehouseID = "WarehouseID";
        public static string f_Series = "Series";
        public static string f_Symbol = "Symbol";
        public static string f_LocationName = "LocationName";
        /// <summary>
        /// "LastUpdateTime" and "LastUpdatedAt" are two separate columns.
        /// </summary>
        public static string f_LastUpdateTime = "LastUpdateTime";
        public static string f_DeleteFlag = "DeleteFlag";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "RowState";

        /// <summary>
        /// Holds "CreatedBy", although this class declares no f_CreatedBy field of its own.
        /// </summary>
        public static string f_CreatorColumnName = "CreatedBy";
        public static string f_CheckFlag = "CheckFlag";

        public static string SERVLET_LIST_WAREHOUSE_DETAILS = "/UserManager/listWareHouseDetails";
        /// <summary>
        /// The value 16 equals the count of all f_ names in this class, including
        /// f_CreatorColumnName and f_CheckFlag. Nothing in the code keeps the two in step.
        /// </summary>
        public static int NUMBER_OF_STOCKGROUP_PARAMETERS = 16;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string LOCATION_NAME = "LOCATION_NAME";
        /// <summary>
        /// The two MSG keys are sentence case, while LOCATION_NAME and SYMBOL match their uppercase
        /// field names.
        /// </summary>
        public static string MSG_AND_SYMBOL = "Msg and symbol";
        public static string MSG_NO_DATA_FOR_LOCATION_NAME = "Msg no data for location name";
        public static string SYMBOL = "SYMBOL";
    }
}
