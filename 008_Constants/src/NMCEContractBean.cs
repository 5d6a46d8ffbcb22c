namespace Constants
{
    using System;

    /// <summary>The fields and requests of the NMCE commodity contracts.</summary>
    public class NMCEContractBean
    {
        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_InstrumentType = "f_InstrumentType";
        public static String f_SeriesCode = "f_SeriesCode";
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionStyle = "f_OptionStyle";

        public static String SERVLET_NAME_NMCE_CONTRACTS_SEARCH = "SERVLET_NAME_NMCE_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS = "SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS";
        /// <summary>The transaction code field put after a search reply's status.</summary>
        public static String RESULT_COUNT = "|0";
    }
}
