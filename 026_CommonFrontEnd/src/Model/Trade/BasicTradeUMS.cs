/*
 * Holds one trade's fields as independent, publicly settable auto-properties with no validation,
 * defaults or conversion logic, so whatever fills an instance decides what each field contains.
 */
using CommonFrontEnd.Common;

namespace CommonFrontEnd.Model.Trade
{
    /// <summary>
    /// Basic Trade Fields
    /// </summary>
    public class BasicTradeUMS
    {
        public string Client { get; set; }
        public string BSFlag { get; set; }
        public string ClientType { get; set; }
        public string ScripName { get; set; }
        public string ScripID { get; set; }
        public string ScripGroup { get; set; }
        /// <summary>
        /// SettlNo, SettlementNo and TradeSettlNo are separate properties of different types, and
        /// setting one does not update the others.
        /// </summary>
        public string[] SettlNo { get; set; }
        public string SettlementNo { get; set; }
        public ushort TradeSettlNo { get; set; }
        public string ISIN { get; set; }
        public string DateTime { get; set; }
        public int TraderId { get; set; }
        /// <summary>
        /// Rate, RateInRupees and RateInRupeesString are not derived from one another here, so each
        /// form a caller reads must be set explicitly.
        /// </summary>
        public long Rate { get; set; }
        public decimal RateInRupees { get; set; }
        public string RateInRupeesString { get; set; }
        public long MemberID { get; set; }
        public long Reserved { get; set; }
        public string TimeOnly { get; set; }
        public string DateOnly { get; set; }
        public string OrderTimeStamp { get; set; }
        public string OrderTimeStamp1 { get; set; }
        public int DecimalLocator { get; set; }
        public string RectFlag { get; set; }
        public string Status { get; set; }
        public string OrderType { get; set; }
    }
}
