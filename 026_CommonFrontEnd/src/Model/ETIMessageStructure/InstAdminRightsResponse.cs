/*
 * Adds a reply code, two string fillers and reply text to EInstitutionInstructionBaseReply, each a
 * plain get/set property with no checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class InstAdminRightsResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode;
        /// <summary>
        /// Unlike the int filler in InstAdminRightsRequest, these fillers are strings. They start
        /// null, as does ReplyText, while ReplyCode starts at 0.
        /// </summary>
        private string filler1;
        private string filler2;
        private string replyText;

        public int ReplyCode
        {
            get
            {
                return replyCode;
            }
            set
            {
                replyCode = value;
            }
        }

        public string Filler1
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

        public string Filler2
        {
            get
            {
                return filler2;
            }
            set
            {
                filler2 = value;
            }
        }

        public string ReplyText
        {
            get
            {
                return replyText;
            }
            set
            {
                replyText = value;
            }
        }
    }
}
