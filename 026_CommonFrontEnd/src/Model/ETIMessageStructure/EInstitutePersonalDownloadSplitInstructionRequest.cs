/*
 * Extends the base request with a parent instruction ID, a split instruction ID, a short PDType
 * and two filler slots, each stored through a pass-through property without checks. Unset ints and
 * shorts stay zero, so a request built without setting the IDs carries 0 for both.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstitutePersonalDownloadSplitInstructionRequest : EInstitutionInstructionBaseRequest
    {
        private int iint_Filler1;
        private int iint_ParentInstructionID;
        private int iint_SplitInstructionID;
        /// <summary>
        /// PDType is a short, so an int value outside -32,768 to 32,767 must be cast and wraps when
        /// it is.
        /// </summary>
        private short iint_PDType;
        private short iint_Filler2;

        public int Filler1
        {
            get { return iint_Filler1; }
            set { iint_Filler1 = value; }
        }
        public int ParentInstructionID
        {
            get { return iint_ParentInstructionID; }
            set { iint_ParentInstructionID = value; }
        }
        public int SplitInstructionID
        {
            get { return iint_SplitInstructionID; }
            set { iint_SplitInstructionID = value; }
        }
        public short PDType
        {
            get { return iint_PDType; }
            set { iint_PDType = value; }
        }
        public short Filler2
        {
            get { return iint_Filler2; }
            set { iint_Filler2 = value; }
        }
    }
}
