/*
 * Request naming one dealer by an int MapDealerID, which reads zero until set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteSelectedDealerMappedTraderRequest : EInstitutionInstructionBaseRequest
    {
        private int _mapDealerID;
        public int MapDealerID
        {
            get { return _mapDealerID; }
            set { _mapDealerID = value; }
        }
    }
}
