/*
 * Carries four broker limit values, a default and a daily one for each of two broker groups, on
 * top of EInstitutionInstructionBaseRequest. The properties only store what they are given, and
 * nothing checks how a daily value relates to its default.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerLimitsRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// All four limits are int and start at 0, so a request built without setting them carries
        /// zero for each.
        /// </summary>
        private int defaultInstBroker;
        private int dailyInstBroker;
        private int defaultNonInstBroker;
        private int dailyNonInstBroker;

        public int DefaultInstBroker
        {
            get
            {
                return defaultInstBroker;
            }
            set
            {
                defaultInstBroker = value;
            }
        }

        public int DailyInstBroker
        {
            get
            {
                return dailyInstBroker;
            }
            set
            {
                dailyInstBroker = value;
            }
        }

        public int DefaultNonInstBroker
        {
            get
            {
                return defaultNonInstBroker;
            }
            set
            {
                defaultNonInstBroker = value;
            }
        }

        public int DailyNonInstBroker
        {
            get
            {
                return dailyNonInstBroker;
            }
            set
            {
                dailyNonInstBroker = value;
            }
        }
    }
}
