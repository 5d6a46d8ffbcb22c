/*
 * Describes one mapped trader entry: session id, broker short name, exchange, value limit, and
 * status and type codes. It has no base type, and each property simply wraps its field, so unset
 * strings are null and numbers zero.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteSelectedDealerMappedTrader
    {
        private int _sessionID;   /// SessionID
        public int SessionID
        {
            get { return _sessionID; }
            set { _sessionID = value; }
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
        /// ValueLimit is Int64, leaving room for large amounts without overflow; its sign is not
        /// checked.
        /// </summary>
        private Int64 _valueLimit;
        public Int64 ValueLimit
        {
            get { return _valueLimit; }
            set { _valueLimit = value; }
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
    }
}
