/*
 * Extends EInstitutionInstructionBaseRequest with a single int filler and no other data of its
 * own.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class InstAdminRightsRequest : EInstitutionInstructionBaseRequest
    {
        private int filler1;

        public int Filler1
        {
            get
            {
                return filler1;
            }
            set
            {
                filler1 = value;
            }
        }
    }
}
