/*
 * Holds a broker reactivation notice as a text message and a long trader id, placed between two
 * long filler values, with no base class and no validation.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EBrokerReactivation
    {
        private long filler1;
        private string message;
        private long traderId;
        private long filler2;

        public long Filler1 { get => filler1; set => filler1 = value; }
        public string Message { get => message; set => message = value; }
        public long TraderId { get => traderId; set => traderId = value; }
        public long Filler2 { get => filler2; set => filler2 = value; }
    }
}
