/*
 * Holds the field names and request names of NSE derivative lookups: a search and a list request
 * for single contracts, and another such pair for spreads. The shared fields come from
 * ContantsStrings; f_SPId and the instrument type field are written out here.
 */
namespace Constants
{
    using System;

    /// <summary>The fields and requests of the NSE derivative contracts and spreads.</summary>
    public class NSEContractBean
    {
        public static String f_Id = ContantsStrings.f_Id;
        /// <summary>
        /// Of the contract beans, only this one has f_SPId.
        /// </summary>
        public static String f_SPId = "f_SPId";
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_InstrumentType = "f_InstrumentType";
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;

        public static String SERVLET_NAME_CONTRACTS_SEARCH = "SERVLET_NAME_NSE_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_LIST_NSE_CONTRACT = "SERVLET_NAME_LIST_NSE_CONTRACT";
        public static String SERVLET_NAME_NSE_SPD_CONTRACTS_SEARCH = "SERVLET_NAME_NSE_SPD_CONTRACTS_SEARCH";
        public static String SERVLET_NAME_LIST_NSE_SPD_CONTRACT = "SERVLET_NAME_LIST_NSE_SPD_CONTRACT";
        /// <summary>The first field of a reply that carries an error.</summary>
        public static String SERVLET_RESPONSE_ERROR_TRUE = "1";
    }
}
