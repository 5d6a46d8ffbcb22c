/*
 * Holds a record count, a filler and a list of grouped broker limit entries, extending
 * EInstitutionInstructionBaseReply.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerLimitsUMS : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// NoOfRecords is stored apart from the list, and nothing keeps it equal to the list's
        /// Count.
        /// </summary>
        private short noOfRecords;
        private short filler;
        /// <summary>
        /// Typed as List&lt;object&gt;, so entries must be cast to be used, and it stays null until
        /// assigned.
        /// </summary>
        List<object> eInstituteBrokerLimitsUMSGrpList;

        public short NoOfRecords
        {
            get
            {
                return noOfRecords;
            }
            set
            {
                noOfRecords = value;
            }
        }

        public short Filler
        {
            get
            {
                return filler;
            }
            set
            {
                filler = value;
            }
        }

        public List<object> lstEInstituteBrokerLimitsUMSGrp
        {
            get { return eInstituteBrokerLimitsUMSGrpList; }
            set { eInstituteBrokerLimitsUMSGrpList = value; }
        }
    }
}
