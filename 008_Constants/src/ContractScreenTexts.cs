namespace Constants
{
    /// <summary>
    /// The blank, the end of a reply's status record and the record field that the NSE contract
    /// screen puts before it.
    /// </summary>
    public static partial class Common
    {
        public const string BLANK = "";
        public const string ENDGROUP = "~";
        public const string RECORD = "|0";
    }

    /// <summary>The messages of the NSE contract screen's search.</summary>
    public static class SearchMessages
    {
        public const string MIN_ONE_SYMBOL = "Please enter a symbol.";
        public const string EXC_SEARCH = "Contract search: ";
    }
}

namespace Constants
{
    /// <summary>The requests of the NSE currency contract screen: its contract list and a contract's details.</summary>
    public static class SchemaTypeConstants
    {
        public const string STYPECONTRACTLIST_NSE_CUR = "STYPECONTRACTLIST_NSE_CUR";
        public const string STYPECONTRACTDTLS_NSE_CUR = "STYPECONTRACTDTLS_NSE_CUR";
    }
}
