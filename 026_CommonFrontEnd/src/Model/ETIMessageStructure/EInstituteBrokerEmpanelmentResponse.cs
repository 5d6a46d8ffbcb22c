/*
 * Adds a reply code, reply text and a login status count to EInstitutionInstructionBaseReply, each
 * a plain get/set property; the ints are 0 and the text null until assigned.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerEmpanelmentResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode;
        private string replyText;
        private int loginStatusCount;

        public int ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }
        public string ReplyText
        {
            get { return replyText; }
            set { replyText = value; }
        }
        public int LoginStatusCount
        {
            get { return loginStatusCount; }
            set { loginStatusCount = value; }
        }
    }
}
