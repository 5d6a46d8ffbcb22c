// The names that the net position window's square-off and modify requests and its column
// lookups read from General, which no file held; each text is a placeholder made from its name.
namespace Constants
{
    public static partial class General
    {
        public const string cashEquity = "cashEquity";
        public const string fnoText = "fnoText";
        public const string exchangeId = "exchangeId";
        public const string expiry = "expiry";
        public const string instrumentId = "instrumentId";
        public const string instrumentType = "instrumentType";
        public const string modifiedQuantity = "modifiedQuantity";
        public const string newId = "newId";
        public const string positionType = "positionType";
        public const string strike = "strike";
        public const string tradingSymbol = "tradingSymbol";
        public const string ExchangeColumnName = "ExchangeColumnName";
        public const string ExpiryColumnName = "ExpiryColumnName";
        public const string InstrumentIDColumnName = "InstrumentIDColumnName";
        public const string InstrumentTypeColumnName = "InstrumentTypeColumnName";
        public const string NetPositionColumnName = "NetPositionColumnName";
        public const string OptionTypeColumnName = "OptionTypeColumnName";
        public const string StrikeColumnName = "StrikeColumnName";
        public const string TokenColumnName = "TokenColumnName";
        public const string MultilegMarketWatchName = "MultilegMarketWatchName";
    }
}
