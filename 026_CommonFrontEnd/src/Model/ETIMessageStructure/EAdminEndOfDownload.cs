/*
 * Reply type that adds only a signed record count to the uint MessageTag it inherits from
 * EBaseTradeReply.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminEndOfDownload : EBaseTradeReply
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
