/*
 * Adds a signed record count to the uint MessageTag inherited from EorderBaseRequest, with no
 * other members.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETraderEndOfDownload : EorderBaseRequest
    {
        private int _noOfRecords;

        public int NoOfRecords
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
    }
}
