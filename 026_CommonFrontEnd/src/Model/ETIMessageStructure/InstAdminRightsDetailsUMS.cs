/*
 * Holds a record count, a filler and a list of admin-rights detail entries on top of
 * EInstitutionInstructionBaseReply.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class InstAdminRightsDetailsUMS : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// The count is a short held apart from the list, so it can disagree with
        /// InstAdminRightsDetails.Count.
        /// </summary>
        private short noOfRecords;
        private short filler;
        /// <summary>
        /// As a List&lt;object&gt;, readers must cast each entry; it is null until set.
        /// </summary>
        List<object> instAdminRightsDetails;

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

        public List<object> InstAdminRightsDetails
        {
            get { return instAdminRightsDetails; }
            set { instAdminRightsDetails = value; }
        }
    }
}
