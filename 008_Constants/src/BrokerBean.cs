/*
 * Column keys for broker records with the B_ prefix, and a count of them.
 */
namespace Constants
{
    public class BrokerBean
    {
        public BrokerBean()
        {
        }

        public static string f_Id = "B_ID";
        public static string f_Name = "B_NAME";
        /// <summary>
        /// f_BrokerId holds the back-office id key, B_BACKOFFICE_ID.
        /// </summary>
        public static string f_BrokerId = "B_BACKOFFICE_ID";
        public static string f_TraderId = "B_TRADER_ID";
        public static string f_BranchId = "B_BRANCH_ID";
        public static string f_Allow = "B_ALLOW_ORDERS";
        public static string f_CreatedBy = "B_CREATED_BY";
        public static string f_CreatedAt = "B_CREATED_AT";
        public static string f_LastUpdatedBy = "B_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "B_LAST_UPDATED_AT";
        public static string f_Field1 = "B_FIELD1";
        public static string f_Field2 = "B_FIELD2";
        public static string f_Field3 = "B_FIELD3";
        public static string f_Field4 = "B_FIELD4";
        public static string f_RowState = "B_ROW_STATE";

        public static string f_Market = "B_MARKET";

        /// <summary>
        /// 16 includes f_Market, declared after f_RowState, so the count covers every key in the
        /// class.
        /// </summary>
        public static int NUMBER_OF_BROKER_PARAMETERS = 16;
    }
}
