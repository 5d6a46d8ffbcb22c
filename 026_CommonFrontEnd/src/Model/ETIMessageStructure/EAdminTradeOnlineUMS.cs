/*
 * Pairs a uint record count with a List<object> of rows and inherits MessageTag from
 * EBaseTradeReply. The list starts null, and nothing ties NoOfRecords to the list's Count.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminTradeOnlineUMS : EBaseTradeReply
    {
        private uint _noOfRecords;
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
        /// The element type is object, so anything can be added. Readers must cast each element,
        /// and a wrong type fails only at that cast.
        /// </summary>
        private List<object> _groups;
        public List<object> lstEAdminTradeDetailOnlineUMSGrp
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
