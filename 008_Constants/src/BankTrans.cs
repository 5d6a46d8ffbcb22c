/*
 * Key for a transaction id and request names for listing and resending bank transactions.
 */
namespace Constants
{
    public class BankTrans
    {
        public BankTrans()
        {
        }



        public static string TRANS_ID = "TRANS_ID";
        public static string URL_LIST_BANK_TRANSACTIONS = "LIST_BANK_TRANSACTIONS";
        public static string URL_RESEND_BANK_TRANSACTIONS = "RESEND_BANK_TRANSACTIONS";
    }
}
