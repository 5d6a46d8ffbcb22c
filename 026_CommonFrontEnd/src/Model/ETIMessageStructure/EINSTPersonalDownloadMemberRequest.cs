/*
 * Request adding a single int filler to EInstitutionInstructionBaseRequest, zero until assigned.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTPersonalDownloadMemberRequest : EInstitutionInstructionBaseRequest
    {
        private int _filler1;
        public int Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
    }
}
