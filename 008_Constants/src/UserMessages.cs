/*
 * Holds the captions, column titles and messages of the MCX contract screen. The messages that end
 * in ": " are read as prefixes of a longer message. MSG_NODATAFOUND is upper case, so a reply must
 * be upper-cased before it is compared: "1|No data found" gives "No d", then "NO D".
 */
namespace Constants
{
    using System;

    /// <summary>The captions, column titles and messages of the MCX contract screen.</summary>
    public class UserMessages
    {
        public static String HEADER_ERROR = "Error";
        public static String HEADER_WARNING = "Warning";
        /// <summary>
        /// These are the column titles of the contract list, from the contract's id to its token.
        /// </summary>
        public static String HEADER_COLUMNID = "Id";
        public static String HEADER_COMMODITY = "Commodity";
        public static String HEADER_INSTRUMENTNAME = "Instrument Name";
        public static String HEADER_EXPIRYDATE = "Expiry Date";
        public static String HEADER_STRIKEPRICE = "Strike Price";
        public static String HEADER_OPTIONTYPE = "Option Type";
        public static String HEADER_TOKEN = "Token";
        public static String MSG_SYMBOL_MUST_BE_SEL = "Please select a symbol.";
        public static String MSG_PLEASE_SELECT_VALUE_FROMLIST = "Please select a contract from the list.";
        /// <summary>Characters 2 to 5 of a reply that found nothing ("1|No data found").</summary>
        public static String MSG_NODATAFOUND = "NO D";
        public static String MSG_RETRIEVE_CONTRACT_DATA_PROBLEM = "Could not retrieve the contract data: ";
        public static String MSG_ERR_GET_DATA_FROM_SERVER = "Could not get the data from the server: ";
        public static String MSG_ERR_OCCURED_WHEN_POPULATING_CONTRACT_DETAILS = "Could not show the contracts: ";
        public static String MSG_ERR_OCCURED_WITH_LISTVIEW = "Could not sort the contracts: ";
        public static String MSG_ERROR_IN_SHOW_OPTIONCONTRACT = "Could not show the contract: ";
    }
}
