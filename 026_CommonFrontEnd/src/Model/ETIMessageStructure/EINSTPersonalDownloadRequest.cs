/*
 * Request with one int filler beyond EInstitutionInstructionBaseRequest; the filler defaults to
 * zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTPersonalDownloadRequest : EInstitutionInstructionBaseRequest
    {
        private int _filler1;
        public int Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
    }
}
