namespace Constants
{
    using System;

    /// <summary>The fields, requests, reply marks and texts of the MCX currency contracts.</summary>
    public class MCXCurrencyContractBean
    {
        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_InstrumentType = "f_InstrumentType";
        public static String f_ContractCode = ContantsStrings.f_ContractCode;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;

        public static String SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH = "SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS = "SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS";
        public static String STRING_VALUE = "";
        /// <summary>The first character of a failure reply ("1|message|0").</summary>
        public static String NEGATIVE_VAL = "1";
        /// <summary>Characters 2 to 5 of a reply that found no symbol ("1|No symbol").</summary>
        public static String NO_SYMBOL = "NO S";
        /// <summary>The end of a reply's status record, and the transaction code field put before it.</summary>
        public static String GENERAL_LIST_SEPERATOR = "~";
        public static String MCX_CONTRACTSEARCH_GUIFILLER = "|0";
        /// <summary>The caption of the search panel.</summary>
        public static String MKT_FNO_CURRENCY_TOP_FILLER_HEIGHT = "Find";
    }
}
