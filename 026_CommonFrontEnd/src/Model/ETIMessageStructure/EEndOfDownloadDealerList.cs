
/*
 * Reply carrying only a record count, NoOfRecords, which reads zero until set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EEndOfDownloadDealerList : EInstitutionInstructionBaseReply
    {
        private int _noOfRecords;     /// TotalNoOfrecords
        public int NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }
    }
}
