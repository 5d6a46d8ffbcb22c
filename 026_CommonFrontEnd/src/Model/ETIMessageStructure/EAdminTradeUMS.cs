/*
 * Carries a uint record count and a List<object> of rows on top of EBaseTradeReply's MessageTag.
 * The two members are set independently and nothing keeps them equal.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminTradeUMS : EBaseTradeReply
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
        /// Declared as List&lt;object&gt;, so elements must be cast on read. The list is null until
        /// a caller assigns one.
        /// </summary>
        private List<object> _groups;
        public List<object> lstEAdminTradeDetailUMSGrp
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
