/*
 * Extends the base reply with a short record count, a short filler and a list whose elements are
 * typed object, so any value can be added and readers must cast each entry. The setter stores the
 * list reference it is given, and nothing updates NoOfRecords when the list changes.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class SplitInstructionDetailsUMS : EInstitutionInstructionBaseReply
    {
        private short NoOfRecs;
        private short filler;
        /// <summary>
        /// The list starts null until set, so reading Count before assignment throws a
        /// NullReferenceException.
        /// </summary>
        private List<object> lstSplitInstructionDetailsUMSGrps;

        public short NoOfRecords
        {
            get { return NoOfRecs; }
            set { NoOfRecs = value; }
        }
        public short Filler
        {
            get { return filler; }
            set { filler = value; }
        }
        /// <summary>
        /// The getter returns the same list instance that was set, so additions made through it are
        /// seen by every holder of that reference.
        /// </summary>
        public List<object> lstSplitInstructionDetailsUMSGrp
        {
            get { return lstSplitInstructionDetailsUMSGrps; }
            set { lstSplitInstructionDetailsUMSGrps = value; }
        }
    }
}
