/*
 * Carries a password change request: the int trader id it targets plus old and new password
 * strings, over EInstitutionInstructionBaseRequest. Nothing compares the two passwords or rejects
 * null.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EChangePWDINSTRequest : EInstitutionInstructionBaseRequest
    {
        private int _requestInstTraderId;
        public int RequestInstTraderId
        {
            get { return _requestInstTraderId; }
            set { _requestInstTraderId = value; }
        }

        private string _oldPassword;       /// OldPassword
        public string OldPassword
        {
            get { return _oldPassword; }
            set { _oldPassword = value; }
        }


        private string _newPassword;       /// NewPassword
        public string NewPassword
        {
            get { return _newPassword; }
            set { _newPassword = value; }
        }
    }
}
