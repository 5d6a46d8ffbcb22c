/*
 * Holds string constants in three classes with no logic; in every one, each value spells its
 * member name exactly, case included. Because C# names are case-sensitive, ObservableProperties
 * can hold keys that differ only in case, and several pairs do, so picking the wrong casing still
 * compiles but names a different key. Being const, the values are copied into callers when those
 * compile.
 */
namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Constants of ConvertToCSVModel.
    /// </summary>
    public static class Const
    {
        public const string IsSelected = "IsSelected";
        public const string FilePath = "FilePath";
        public const string FileName = "FileName";
        public const string CheckBoxChecked = "CheckBoxChecked";
    }

    /// <summary>
    /// Constants of SaudasUMSModel, CorporateActionModel, GroupWiseLimitsModel and others.
    /// </summary>
    public static class ObservableProperties
    {
        public const string bcrduniqueness = "bcrduniqueness";
        /// <summary>
        /// scripCode here and ScripCode further down differ only in their first letter, as do
        /// scripName and ScripName; under an ordinal comparison each pair gives two keys, so use
        /// the spelling the target name has.
        /// </summary>
        public const string scripCode = "scripCode";
        public const string ScripID = "ScripID";
        public const string Group = "Group";
        public const string bookClosureFrom = "bookClosureFrom";
        public const string bookClosureTo = "bookClosureTo";
        public const string purposeOrEvent = "purposeOrEvent";
        public const string exDate = "exDate";
        public const string exDateSort = "exDateSort";
        public const string scripName = "scripName";
        public const string bcOrRdFlag = "bcOrRdFlag";
        public const string applicableFor = "applicableFor";
        public const string NDStartSetlNumber = "NDStartSetlNumber";
        public const string NDEndSetlNumber = "NDEndSetlNumber";
        public const string deliverySettlement = "deliverySettlement";
        /// <summary>
        /// NdStartDate starts with upper N and ndEndDate with lower n, so a start and end pair must
        /// take each spelling as written rather than one shared pattern.
        /// </summary>
        public const string NdStartDate = "NdStartDate";
        public const string ndEndDate = "ndEndDate";
        public const string recordDate = "recordDate";
        public const string recordDateSort = "recordDateSort";
        public const string NdOrNDAndExFlag = "NdOrNDAndExFlag";
        public const string DisplayNdOrNDAndExFlag = "DisplayNdOrNDAndExFlag";
        public const string BcStartDateTime = "BcStartDateTime";
        public const string BcEndDateTime = "BcEndDateTime";
        public const string BuyValue = "BuyValue";
        public const string SellValue = "SellValue";
        public const string AvlBuy = "AvlBuy";
        public const string AvlSell = "AvlSell";
        public const string Status = "Status";
        public const string MemberID = "MemberID";
        public const string TraderId = "TraderId";
        public const string BSFlag = "BSFlag";
        public const string OrdType = "OrdType";
        public const string Segment = "Segment";
        public const string PendingQty = "PendingQty";
        public const string Qty = "Qty";
        public const string ScripName = "ScripName";
        public const string ScripCode = "ScripCode";
        public const string Reserved = "Reserved";
        public const string Rate = "Rate";
        /// <summary>
        /// Rate1 and OrderTimeStamp1 are separate keys from Rate and OrderTimeStamp; their values
        /// carry the trailing 1, so neither matches its unnumbered twin.
        /// </summary>
        public const string Rate1 = "Rate1";
        public const string Client = "Client";
        public const string Time = "Time";
        public const string TimeOnly = "TimeOnly";
        public const string OrderTimeStamp = "OrderTimeStamp";
        public const string OrderTimeStamp1 = "OrderTimeStamp1";
        public const string ScripGroup = "ScripGroup";
        public const string SettlNo = "SettlNo";
        public const string SettlNoComb = "SettlNoComb";
        public const string Date = "Date";
        public const string OrderId = "OrderId";
        public const string TradeId = "TradeId";
        public const string ClientType = "ClientType";
        public const string RectFlag = "RectFlag";
        public const string LocationId = "LocationId";
        public const string DealCode = "DealCode";
        public const string CPCd = "CPCd";
        public const string Yield = "Yield";
        public const string DirtyPrice = "DirtyPrice";
        public const string ISIN = "ISIN";
    }

    /// <summary>
    /// Constants of BestFiveModel.
    /// </summary>
    public static class Themes
    {
        public const string ColorResourceKey = "ColorResourceKey";
    }
}
