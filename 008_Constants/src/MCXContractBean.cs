namespace Constants
{
    using System;

    /// <summary>The fields, requests and reply marks of the MCX commodity contracts.</summary>
    public class MCXContractBean
    {
        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_ContractCode = ContantsStrings.f_ContractCode;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;

        public static String SERVLET_NAME_MCX_CONTRACTS_SEARCH = "SERVLET_NAME_MCX_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_GET_MCX_CONTRACT_DETAILS = "SERVLET_NAME_GET_MCX_CONTRACT_DETAILS";
        /// <summary>The first character of a failure reply ("1|message|0").</summary>
        public static String ERROR_INDICATOR_VALUE = "1";
        /// <summary>The end of a reply's status record.</summary>
        public static String HEADER_RECORD_SEPARATOR = "~";
        /// <summary>The transaction code field put after a search reply's status.</summary>
        public static String pnlGridList = "|0";
    }
}
