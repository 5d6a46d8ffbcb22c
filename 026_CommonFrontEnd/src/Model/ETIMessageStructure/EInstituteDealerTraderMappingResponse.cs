/*
 * Reply to a dealer mapping request holding an int reply code, reply text and two fillers. The
 * properties are plain field wrappers, so unset text reads as null and an unset code reads as
 * zero, the same as an explicit zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteDealerTraderMappingResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private string _filler1;
        public string Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }


        private string _filler2;       /// Filler2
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
