/*
 * Keeps the column names of a user deposit record, its request paths, its deposit-level codes and
 * a few screen keys, all as public static strings. There is no behaviour; every field is set once
 * during type initialization and shared by all readers.
 */
namespace Constants
{
    public class UserDepositBean
    {
        /// <summary>
        /// The empty constructor creates an instance with no state, since every member is static.
        /// </summary>
        public UserDepositBean()
        {
        }

        /// <summary>
        /// Each f_ value is the PascalCase field name without the prefix: f_UsId holds "UsId".
        /// </summary>
        public static string f_Id = "Id";
        public static string f_SequenceId = "SequenceId";
        public static string f_UsId = "UsId";
        /// <summary>
        /// "UsBackOfficeId" and f_BackOfficeId's "BackOfficeId" are separate names, as are
        /// f_LoginId and the CreatedByLogin/LastUpdatedByLogin pair.
        /// </summary>
        public static string f_UsBackOfficeId = "UsBackOfficeId";
        public static string f_ProfileId = "ProfileId";
        public static string f_Category = "Category";
        public static string f_Exchange = "Exchange";
        public static string f_Market = "Market";
        public static string f_Segment = "Segment";
        public static string f_OrderType = "OrderType";
        public static string f_Deposit = "Deposit";
        public static string f_DepositLevel = "DepositLevel";
        public static string f_BankTransferAmount = "BankTransferAmount";
        public static string f_LedgerAmount = "LedgerAmount";
        public static string f_NonCashComponent = "NonCashComponent";
        public static string f_Amount1 = "Amount1";
        public static string f_Amount2 = "Amount2";
        public static string f_Amount3 = "Amount3";
        public static string f_MarkToMarketFactor = "MarkToMarketFactor";
        public static string f_ValidTill = "ValidTill";
        public static string f_CreatedBy = "CreatedBy";
        public static string f_CreatedByLogin = "CreatedByLogin";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_LastUpdatedByLogin = "LastUpdatedByLogin";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        /// <summary>
        /// The generic Field1 to Field4 names continue as Field5 to Field7 further down.
        /// </summary>
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "RowState";
        public static string f_AdhocDeposit = "AdhocDeposit";
        public static string f_ManualCollateral = "ManualCollateral";
        public static string f_OtherDeposits = "OtherDeposits";
        //DEPOSIT LEVEL USER
        public static int NUMBER_OF_USERDEPOSIT_PARAMETERS = 19;
        /// <summary>
        /// These four paths repeat values from UserConstants (URL_ADD_USER_DEPOSIT and the others),
        /// so a change must be made in both classes to keep them equal.
        /// </summary>
        public static string SERVLET_NAME_USERDEPOSIT_ADD = "/UserManager/addUserDeposit";
        public static string SERVLET_NAME_USERDEPOSIT_EDIT = "/UserManager/editUserDeposit";
        public static string SERVLET_NAME_USERDEPOSIT_PREEDIT = "/UserManager/preEditUserDeposit";
        public static string SERVLET_NAME_LIST_USER_DEPOSIT = "/UserManager/listUserDeposit";

        /// <summary>
        /// Level codes are uppercase words; the two compound levels join their parts with an
        /// underscore, as in "EXCHANGE_MARKET".
        /// </summary>
        public static string DEPOSIT_LEVEL_USER = "USER";
        public static string DEPOSIT_LEVEL_STREAM = "STREAM";
        public static string DEPOSIT_LEVEL_EXCHANGE = "EXCHANGE";
        public static string DEPOSIT_LEVEL_EXCHANGE_MARKET = "EXCHANGE_MARKET";
        public static string DEPOSIT_LEVEL_EXCHANGE_SEGMENT = "EXCHANGE_SEGMENT";
        public static string DEPOSIT_LEVEL_MARKET = "MARKET";
        public static string DEPOSIT_LEVEL_SEGMENT = "SEGMENT";
        /// <summary>
        /// Four separate deposit columns, one per prefix (CASH, DER, COMM, CURR), next to the
        /// single f_Deposit column.
        /// </summary>
        public static string f_CASHDeposit = "CASHDeposit";
        public static string f_DERDeposit = "DERDeposit";
        public static string f_COMMDeposit = "COMMDeposit";
        public static string f_CURRDeposit = "CURRDeposit";
        public static string f_Field5 = "Field5";
        public static string f_Field6 = "Field6";
        public static string f_Field7 = "Field7";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string EXCLUDE_BUY_OPTION = "EXCLUDE_BUY_OPTION";
        /// <summary>
        /// Lowercase "categorycommodity", written as a key rather than a PascalCase column name.
        /// </summary>
        public static string PARAMCATEGORYCOMMODITY = "categorycommodity";
        public static string f_BackOfficeId = "BackOfficeId";
        /// <summary>
        /// The PascalCase column name ("ExcludeBuyOption"), separate from the uppercase screen key
        /// EXCLUDE_BUY_OPTION.
        /// </summary>
        public static string f_ExcludeBuyOption = "ExcludeBuyOption";
        public static string f_LoginId = "LoginId";
        /// <summary>
        /// The range is held as two columns, a maximum and a minimum.
        /// </summary>
        public static string f_MTMMaxRange = "MTMMaxRange";
        public static string f_MTMMinRange = "MTMMinRange";
        /// <summary>
        /// The filter type is held as a name column and a value column.
        /// </summary>
        public static string f_MTMPFilterTypeName = "MTMPFilterTypeName";
        public static string f_MTMPFilterTypeValue = "MTMPFilterTypeValue";
    }
}
