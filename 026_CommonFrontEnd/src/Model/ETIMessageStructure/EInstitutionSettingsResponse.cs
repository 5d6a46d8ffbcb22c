/*
 * Adds only a reply code and reply text to EInstitutionInstructionBaseReply; the code starts at 0
 * and the text at null.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstitutionSettingsResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode;
        private string replyText;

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
    }
}
