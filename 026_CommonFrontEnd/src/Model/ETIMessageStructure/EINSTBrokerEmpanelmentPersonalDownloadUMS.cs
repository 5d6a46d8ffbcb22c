/*
 * Describes one empanelled broker entry: id, short and full name, exchange, SebiRegNo, status and
 * type codes, an online value, and a value limit with its utilized amount. It has no base type,
 * and each property only wraps its field.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTBrokerEmpanelmentPersonalDownloadUMS
    {
        private int _brokerID;
        public int BrokerID
        {
            get { return _brokerID; }
            set { _brokerID = value; }
        }

        private string _brokerEmpanelShortName;
        public string BrokerEmpanelShortName
        {
            get { return _brokerEmpanelShortName; }
            set { _brokerEmpanelShortName = value; }
        }

        private string _exchange;
        public string Exchange
        {
            get { return _exchange; }
            set { _exchange = value; }
        }

        /// <summary>
        /// ValueLimit and UtilizedLimit are Int64, so large amounts fit without overflow; nothing
        /// checks that UtilizedLimit stays at or below ValueLimit, so headroom, e.g. 1,000,000
        /// minus 250,000 giving 750,000, must be worked out by the reader.
        /// </summary>
        private Int64 _valueLimit;
        public Int64 ValueLimit
        {
            get { return _valueLimit; }
            set { _valueLimit = value; }
        }

        private string _brokerName;
        public string BrokerName
        {
            get { return _brokerName; }
            set { _brokerName = value; }
        }

        private string _sebiRegNo;
        public string SebiRegNo
        {
            get { return _sebiRegNo; }
            set { _sebiRegNo = value; }
        }

        private short _empaneledBrokerStatus;
        public short EmpaneledBrokerStatus
        {
            get { return _empaneledBrokerStatus; }
            set { _empaneledBrokerStatus = value; }
        }
        private short _empaneledBrokerType;
        public short EmpaneledBrokerType
        {
            get { return _empaneledBrokerType; }
            set { _empaneledBrokerType = value; }
        }
        private Int64 _utilizedLimit;
        public Int64 UtilizedLimit
        {
            get { return _utilizedLimit; }
            set { _utilizedLimit = value; }
        }
        /// <summary>
        /// IsOnline is a short rather than a bool, so any number the sender puts in is kept as is.
        /// </summary>
        private short _isOnline;
        public short IsOnline
        {
            get { return _isOnline; }
            set { _isOnline = value; }
        }
    }
}
