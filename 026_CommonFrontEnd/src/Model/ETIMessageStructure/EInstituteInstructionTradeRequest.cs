/*
 * Request model that adds only a 32-bit SplitInstructionID, defaulting to 0, to the members of
 * EInstitutionInstructionBaseRequest.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteInstructionTradeRequest : EInstitutionInstructionBaseRequest
    {
        private int _splitInstructionID;
        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }
    }
}
