/*
 * Reply to a clone mapping request, carrying only an int reply code and its reply text on top of
 * EInstitutionInstructionBaseReply.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteDealerCloneMappingResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private string _replyText;
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }
    }
}
