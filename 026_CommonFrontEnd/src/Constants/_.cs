namespace 슥
{
    /// <summary>
    /// The CompConstants values that _ uses.
    /// </summary>
    public enum CompConstants
    {
        FUTCOM,
        OPTFUT
    }

    /// <summary>
    /// The CurrConstants values that _ uses.
    /// </summary>
    public enum CurrConstants
    {
        OPTCUR
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class Delete
    {
        public const string tradeExecution = "Trade execution";
    }

    /// <summary>
    /// The DerivativeInstrumentType values that _ uses.
    /// </summary>
    public enum DerivativeInstrumentType
    {
        FUTIDX,
        FUTSTK,
        OPTIDX,
        OPTSTK
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class ExchangeInfo
    {
        public const string MCXExchangeId = "MCXExchangeId";
    }

    /// <summary>
    /// The FoConstants values that _ uses.
    /// </summary>
    public enum FoConstants
    {
        [System.ComponentModel.Description("CE")]
        OPTION_TYPE_CALL,
        [System.ComponentModel.Description("PE")]
        OPTION_TYPE_PUT,
        FUTIDX,
        FUTSTK,
        OPTIDX,
        OPTSTK
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class FrontEndNames
    {
        public const string Lantetra = "Lan te tra";
        public const string MessageHeader = "Header";
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class GlobalNames
    {
        public const string BrokerHouse = "BrokerHouse";
        public const string NSEIBBB = "NSEIBBB";
    }

    /// <summary>
    /// Texts and keys of NEOOrderN.
    /// </summary>
    public static class GlobalTextNames
    {
        public const string QueueNumber = "QueueNumber";
    }

    /// <summary>
    /// Texts and keys of NEOOrderN.
    /// </summary>
    public static class MessageDisplay
    {
        public const string FeatureNotAvailMsg = "Feature not avail";
        public const string BOWLoginErrMsg = "BOW login err";
        public const string OrderQuestion = "OrderQuestion";
        public const string NotBOWScripErroMSG = "Not BOW scrip erro";
        public const string BOWScripDownloadErroMSG = "BOW scrip download erro";
    }

    /// <summary>
    /// The Selected_ExchangeSegment values that _ uses.
    /// </summary>
    public enum Selected_ExchangeSegment
    {
        MT
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class Snackbar
    {
        public const string OrderAdd = "OrderAdd";
    }

    /// <summary>
    /// Constants of NEOOrderN.
    /// </summary>
    public static class ViewModelConstants
    {
        public const string SymbolCommodityPF = "SymbolCommodityPF";
        public const string CloseBracket = ")";
    }
}
