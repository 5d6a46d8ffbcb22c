/*
 * Request adding one int filler to EInstitutionInstructionBaseRequest; the filler reads zero until
 * set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTPersonalDownloadBrokerEmpanelmentRequest : EInstitutionInstructionBaseRequest
    {
        private int _filler1;
        public int Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
    }
}
