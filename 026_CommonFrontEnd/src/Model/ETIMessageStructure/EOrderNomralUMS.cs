/*
 * Adds a uint record count and a List<object> of rows to EorderBaseReply's MessageTag. Several UMS
 * types inherit both members unchanged.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderNomralUMS : EorderBaseReply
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
        /// The list starts null and accepts any object. Nothing makes its Count match NoOfRecords,
        /// so readers must cast each element.
        /// </summary>
        private List<object> _groups;
        public List<object> lstEOrderNomralUMSGrp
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
