/*
 * Holds a pair of daily limits, one for each broker group, as plain int properties that start at
 * 0; it has no base class and no default-limit fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerLimitsUMSGrp
    {
        private int dailyInstBroker;
        private int dailyNonInstBroker;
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
