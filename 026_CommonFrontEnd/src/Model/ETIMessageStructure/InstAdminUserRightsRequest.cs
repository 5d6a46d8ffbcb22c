/*
 * Carries InstId, DealerId and an int Rights value on top of EInstitutionInstructionBaseRequest,
 * with plain get/set properties and no checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class InstAdminUserRightsRequest : EInstitutionInstructionBaseRequest
    {
        private int instId;
        private int dealerId;
        private int rights;

        public int InstId
        {
            get { return instId; }
            set { instId = value; }
        }
        public int DealerId
        {
            get { return dealerId; }
            set { dealerId = value; }
        }
        public int Rights
        {
            get { return rights; }
            set { rights = value; }
        }
    }
}
