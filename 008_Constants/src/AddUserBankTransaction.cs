/*
 * Column keys for user bank-transaction records, each with the UBT_ prefix, plus a creator-column
 * alias, a check-flag key and the request name for adding bank details. All of them are static
 * fields on an otherwise empty class.
 */
namespace Constants
{
    public class AddUserBankTransaction
    {
        public AddUserBankTransaction()
        {
        }

        public static string f_Id = "UBT_ID";
        public static string f_Usid = "UBT_USID";
        public static string f_BankName = "UBT_BANK_NAME";
        public static string f_TransType = "UBT_TRANSACTION_TYPE";
        /// <summary>
        /// There are twelve numbered spare fields, FIELD1 to FIELD12, where the other records in
        /// this folder carry four.
        /// </summary>
        public static string f_Field1 = "UBT_FIELD1";
        public static string f_Field2 = "UBT_FIELD2";
        public static string f_Field3 = "UBT_FIELD3";
        public static string f_Field4 = "UBT_FIELD4";
        public static string f_Field5 = "UBT_FIELD5";
        public static string f_Field6 = "UBT_FIELD6";
        public static string f_Field7 = "UBT_FIELD7";
        public static string f_Field8 = "UBT_FIELD8";
        public static string f_Field9 = "UBT_FIELD9";
        public static string f_Field10 = "UBT_FIELD10";
        public static string f_Field11 = "UBT_FIELD11";
        public static string f_Field12 = "UBT_FIELD12";
        public static string f_CreatedBy = "UBT_CREATED_BY";
        public static string f_CreatedAt = "UBT_CREATED_AT";
        public static string f_LastUpdatedBy = "UBT_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "UBT_LAST_UPDATED_AT";
        public static string f_RowState = "UBT_ROW_STATE";

        /// <summary>
        /// Same string as f_CreatedBy, so code asking for the creator column by either name gets
        /// UBT_CREATED_BY.
        /// </summary>
        public static string t_CreatorColumnName = "UBT_CREATED_BY";

        /// <summary>
        /// The value is plain "checkFlag" with no UBT_ prefix, the same as AuctionBean.f_CheckFlag.
        /// </summary>
        public static string f_CheckFlag = "checkFlag";
        public static string SERVLET_NAME_ADDUSERBANKDETAIL = "ADD_USERBANKDETAIL";
    }
}
