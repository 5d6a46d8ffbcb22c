/*
 * Holds the reply to a password change: an int reply code, reply text, a reset-password string and
 * a filler, over EInstitutionInstructionBaseReply. The properties only store values; reading
 * ReplyCode is left to callers.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EChangePWDINSTResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private string _resetPassword;       /// ResetPassword
        public string ResetPassword
        {
            get { return _resetPassword; }
            set { _resetPassword = value; }
        }


        private string _filler2;       /// Filler
        public string Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }


        private string _replyText;
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }
    }
}
