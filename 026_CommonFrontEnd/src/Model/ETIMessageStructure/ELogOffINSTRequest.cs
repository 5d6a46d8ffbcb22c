/*
 * Log off request carrying a single password string beyond the base request fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ELogOffINSTRequest : EInstitutionInstructionBaseRequest
    {
        private string _password;       /// Password
        public string Password
        {
            get { return _password; }
            set { _password = value; }
        }
    }
}
