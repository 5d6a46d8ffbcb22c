/*
 * Adds a uint record count and a List<object> of rows to EBaseTradeReply's MessageTag. The list
 * starts null, and its Count is not kept equal to NoOfRecords.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETraderTradeOnlineUMS : EBaseTradeReply
    {
        private uint _noOfRecords;
        private List<object> _groups;

        public uint NoOfRecords
        {
            get
            {
                return _noOfRecords;
            }
            set
            {
                _noOfRecords = value;
            }
        }
        /// <summary>
        /// Elements are typed object, so any value can be added, and each must be cast back on
        /// read.
        /// </summary>
        public List<object> lstETraderTradeOnlineUMSGrp
        {
            get
            {
                return _groups;
            }
            set
            {
                _groups = value;
            }
        }
    }
}
