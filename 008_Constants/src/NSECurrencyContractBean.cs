/*
 * Publishes the key strings for a currency contract record as public static fields of
 * NSECurrencyContractBean. Each string is filled by a call on a.b when the class is first
 * initialized, and the class also holds a count of the record's fields and the names of four list
 * and search entries. Nothing here is computed from data; callers read the fields directly. The
 * fields are static but neither const nor readonly, so any code can reassign them, and every later
 * reader in the process sees the new value.
 */
using System;

namespace Constants
{
    public class NSECurrencyContractBean
    {
        /// <summary>
        /// Static initializers run in declaration order. If any call on a.b throws, the type
        /// initializer fails, and every later use of NSECurrencyContractBean throws
        /// TypeInitializationException.
        /// </summary>
        public static String f_Id = a.b.묑묣();
        public static String f_Token = a.b.뭑뭝();
        public static String f_InstrumentType = a.b.뭑뭞();
        public static String f_Symbol = a.b.뭑묲();
        public static String f_Series = a.b.뭑묆();
        public static String f_ExpiryDate = a.b.뭑뭛();
        public static String f_DisplayExpiryDate = a.b.묍묺();
        public static String f_StrikePrice = a.b.뭑뫺();
        public static String f_OptionType = a.b.뭑뭒();
        public static String f_CaLevel = a.b.뭑뫸();
        public static String f_IssuedCapital = a.b.뭑뭀();
        public static String f_WarningQuantity = a.b.뭑묰();
        public static String f_CreditRating = a.b.뭑묶();
        public static String f_IssueRate = a.b.뭑묝();
        public static String f_IssueStartDate = a.b.뭑뭠();
        public static String f_TickSize = a.b.뭑뭴();
        public static String f_Name = a.b.뭑묀();
        public static String f_ExpulsionDate = a.b.뭑뭷();
        public static String f_ReAdmissionDate = a.b.뭑물();
        public static String f_RecordDate = a.b.뭑묥();
        public static String f_NoDeliveryStartDate = a.b.뭑묨();
        public static String f_NoDeliveryEndDate = a.b.뭑묣();
        public static String f_BookClosureStartDate = a.b.뭑묚();
        public static String f_BookClosureEndDate = a.b.뭑묢();
        public static String f_ExerciseStartDate = a.b.뭑뭰();
        public static String f_ExerciseEndDate = a.b.뭑뭐();
        public static String f_AssetInstrument = a.b.뭑묎();
        public static String f_AssetToken = a.b.뭑뭓();
        public static String f_CreatedBy = a.b.묑묔();
        public static String f_CreatedAt = a.b.묑묁();
        public static String f_LastUpdatedBy = a.b.묑묒();
        public static String f_LastUpdatedAt = a.b.묑뭙();
        public static String f_Field1 = a.b.뭑묗();
        public static String f_Field2 = a.b.뭑묊();
        public static String f_Field3 = a.b.뭑뭥();
        public static String f_Field4 = a.b.뭑묇();
        public static String f_RowState = a.b.뭑뭧();

        /// <summary>
        /// Equals the number of fields from f_Id through f_RowState, 37 in all. f_SPId and the
        /// servlet names are outside that run. Nothing computes this number, so adding or removing
        /// a field in the run means editing it by hand.
        /// </summary>
        public static int NUMBER_OF_NSE_CURRENCY_CONTRACT_PARAMETERS = 37;

        
        public static String SERVLET_NAME_LIST_NSE_CURRENCY_CONTRACT = a.b.뭑묦();
        public static String SERVLET_NAME_NSE_CURRENCY_CONTRACTS_SEARCH = a.b.뭑묏();

        public static String f_SPId = a.b.뭑묉();
        public static String SERVLET_NAME_LIST_NSE_CURR_SPD_CONTRACT = a.b.뭑묠();
        public static String SERVLET_NAME_NSE_CURR_SPD_CONTRACTS_SEARCH = a.b.뭑뫻();
  }
}
