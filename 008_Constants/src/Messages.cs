namespace Constants
{
    using System;

    /// <summary>The messages the contract screens log when a load or sort fails.</summary>
    public class Messages
    {
        public static String COULD_NOT_LOAD_CONTRACT_DETAILS = "Could not load the contract details: ";
        public static String COULD_NOT_LOAD_DATA_INTO_CONTRACTS = "Could not load the data into the contracts: ";
        public static String COULD_NOT_LOAD_SECURITY_DETAILS = "Could not load the security details: ";
        public static String COULDNOT_SORT = "Could not sort: ";
        public static String NO_RECORDS_FOUND = "No records found.";
        public static String NO_SELECTED_ITEM_MODIFY = "Select an item to modify";
    }

    /// <summary>The request of the scrip master record.</summary>
    public class QueryKeyWords
    {
        public static String dsScripMaster = "dsScripMaster";
    }

    /// <summary>The field of the scrip master request that carries the token.</summary>
    public class NSEScripMaster
    {
        public static String MasterToken = "MasterToken";
    }
}
