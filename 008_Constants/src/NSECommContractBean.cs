/*
 * Holds the field names and request names of NSE commodity contract lookups. Every field takes its
 * value from ContantsStrings, with an instrument name field where the NCDEX and NSE beans carry an
 * instrument type.
 */
namespace Constants
{
    using System;

    /// <summary>The fields and requests of the NSE commodity contracts.</summary>
    public class NSECommContractBean
    {
        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;

        /// <summary>
        /// These are the search and details requests, told apart from NMCE's by the exchange part
        /// of the text.
        /// </summary>
        public static String SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH = "SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS = "SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS";
    }
}
