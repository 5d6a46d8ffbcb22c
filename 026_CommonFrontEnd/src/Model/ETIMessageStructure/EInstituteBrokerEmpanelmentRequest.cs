/*
 * Carries one broker empanelment instruction on top of EInstitutionInstructionBaseRequest: a
 * broker ID and short name, an exchange, a string flag, a long value limit, and short status and
 * type codes. Each property is a bare get/set with no checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerEmpanelmentRequest : EInstitutionInstructionBaseRequest
    {
        private int brokerID;
        private string brokerEmpanelShortName;
        private string exchange;
        /// <summary>
        /// Backing field for AUDFlag; as a string it keeps whatever flag value the caller assigns.
        /// </summary>
        private string auDFlag;
        /// <summary>
        /// The value limit is a long, so it can exceed the int range used for BrokerID.
        /// </summary>
        private long valueLimit;
        private short empaneledBrokerStatus;
        private short empaneledBrokerType;

        public int BrokerID
        {
            get { return brokerID; }
            set { brokerID = value; }
        }
        public string BrokerEmpanelShortName
        {
            get { return brokerEmpanelShortName; }
            set { brokerEmpanelShortName = value; }
        }
        public string Exchange
        {
            get { return exchange; }
            set { exchange = value; }
        }
        public string AUDFlag
        {
            get { return auDFlag; }
            set { auDFlag = value; }
        }
        public long ValueLimit
        {
            get { return valueLimit; }
            set { valueLimit = value; }
        }
        public short EmpaneledBrokerStatus
        {
            get { return empaneledBrokerStatus; }
            set { empaneledBrokerStatus = value; }
        }
        public short EmpaneledBrokerType
        {
            get { return empaneledBrokerType; }
            set { empaneledBrokerType = value; }
        }
    }
}
