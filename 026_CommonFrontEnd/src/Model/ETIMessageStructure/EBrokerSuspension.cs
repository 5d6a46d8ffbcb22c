/*
 * Holds a broker suspension notice: a reason text and a timestamp kept as separate day, month,
 * year, hour, minute and second strings rather than one date value, with an int filler and a
 * string filler alongside.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EBrokerSuspension
    {
        /// <summary>
        /// None of the date or time parts is parsed or range-checked here, so callers must build
        /// and validate any DateTime themselves.
        /// </summary>
        private string day;
        private int filler;
        private string month;
        private string year;
        private string hour;
        private string minute;
        private string second;
        private string reason;
        private string fillerA;

        public string Day { get => day; set => day = value; }
        public int Filler { get => filler; set => filler = value; }
        public string Month { get => month; set => month = value; }
        public string Year { get => year; set => year = value; }
        public string Hour { get => hour; set => hour = value; }
        public string Minute { get => minute; set => minute = value; }
        public string Second { get => second; set => second = value; }
        public string Reason { get => reason; set => reason = value; }
        public string FillerA { get => fillerA; set => fillerA = value; }
    }
}
