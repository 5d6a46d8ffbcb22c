/*
 * Reply to a margin position listing. Every amount arrives as text and must be parsed before any
 * arithmetic. An integer reply code and a message come with the amounts.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowListMarginPositionReply
    {
        public string CashDeposit { get; set; }
        public string AdditionalDeposit { get; set; }
        public string PLMargin { get; set; }
        public string MTMMargin { get; set; }
        public string EquitySales { get; set; }
        public string DepositUsed { get; set; }
        public string DepositRemaining { get; set; }
        public int ReplyCode { get; set; }
        public string ReplyMsg { get; set; }
    }
}
