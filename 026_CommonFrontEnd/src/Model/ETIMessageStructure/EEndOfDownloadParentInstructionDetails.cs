/*
 * Adds to the base reply a single short record count, read and written through NoOfRecords without
 * checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EEndOfDownloadParentInstructionDetails:EInstitutionInstructionBaseReply
    {
        private short NoOfRecs;

        public short NoOfRecords
        {
            get { return NoOfRecs; }
            set { NoOfRecs = value; }
        }
    }
}
