namespace Constants
{
    /// <summary>
    /// Bank detail column names and service URLs, each taken from
    /// IxbeLix.SDKAlgo.Constants.UserBankBean.
    /// </summary>
    public class UserBankBean
    {
        public static string f_BnkId = IxbeLix.SDKAlgo.Constants.UserBankBean.f_BnkId;
        public static string BankAccountNumber = IxbeLix.SDKAlgo.Constants.UserBankBean.BankAccountNumber;

        /// <summary>
        /// List, pre-edit and edit URLs for bank details.
        /// </summary>
        public static string URL_LIST_BANK = IxbeLix.SDKAlgo.Constants.UserBankBean.URL_LIST_BANK;
        public static string URL_PRE_EDIT_BANK = IxbeLix.SDKAlgo.Constants.UserBankBean.URL_PRE_EDIT_BANK;
        public static string URL_EDIT_BANK = IxbeLix.SDKAlgo.Constants.UserBankBean.URL_EDIT_BANK;
  }
}
