/*
 * Holds an online trade limit update: an unsigned message tag, an alias, two action ids, gross buy
 * and sell limits, a net value, default buy and sell figures, and a maximum quantity and value. It
 * has no base class and no logic, so every field is set and read directly.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeLimitOnlineUMS
    {
        private uint msgTag;
        private string alias;
        private int nxActionId;
        private int bxActionId;
        /// <summary>
        /// The gross limits and net value are longs, but MaxValue is an int limited to 2147483647.
        /// </summary>
        private long grossLimitBuy;
        private long grossLimitSell;
        private long netValue;
        private int defaultBuy;
        private int defaultSell;
        private int maxQuantity;
        private int maxValue;

        public uint MsgTag { get => msgTag; set => msgTag = value; }
        public string Alias { get => alias; set => alias = value; }
        public int NXActionId { get => nxActionId; set => nxActionId = value; }
        public int BXActionId { get => bxActionId; set => bxActionId = value; }
        public long GrossLimitBuy { get => grossLimitBuy; set => grossLimitBuy = value; }
        public long GrossLimitSell { get => grossLimitSell; set => grossLimitSell = value; }
        public long NetValue { get => netValue; set => netValue = value; }
        public int DefaultBuy { get => defaultBuy; set => defaultBuy = value; }
        public int DefaultSell { get => defaultSell; set => defaultSell = value; }
        public int MaxQuantity { get => maxQuantity; set => maxQuantity = value; }
        public int MaxValue { get => maxValue; set => maxValue = value; }
    }
}
