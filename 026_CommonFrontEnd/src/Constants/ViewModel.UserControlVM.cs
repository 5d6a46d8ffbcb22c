namespace CommonFrontEnd.ViewModel.UserControlVM
{
    /// <summary>
    /// The CatType values that ExchangeMarketVM uses.
    /// </summary>
    public enum CatType
    {
        Derivatives
    }

    /// <summary>
    /// The DerivativeMarkets values that DervControlVM uses.
    /// </summary>
    public enum DerivativeMarkets
    {
        ComRt
    }

    /// <summary>
    /// The InstrumentActions values that DervControlVM uses.
    /// </summary>
    public enum InstrumentActions
    {
        MCX,
        MCXSX,
        BULLION
    }

    /// <summary>
    /// Constants of ExchangeMarketVM.
    /// </summary>
    public static class LitConstants
    {
        public const string CAT_CHNGD = "CategoryChngd";
        public const string EX_CHNGD = "EX_CHNGD";
        public const string MKT_CHNGD = "MKTChngd";
        public const string MARKET_CHANGED = "ObjMarketCollection";
        public const string EXCHANGE_CHANGED = "ObjExchangeCollection";
    }
}
