/*
 * Reply model pairing a reply code and reply text with the parent and split instruction IDs it
 * concerns. It also carries two string fillers and a timestamp kept as a string. Every property is
 * a plain field with no checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteInstructionTradeResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// Declared with the int alias, which is the same type as the Int32 used by the sibling
        /// reply classes, so values move between them without conversion.
        /// </summary>
        private int _replyCode;
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private int _parentInstructionID;
        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }

        private int _splitInstructionID;
        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }

        private string _filler1;
        public string Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        private string _filler2;
        public string Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }

        private string _instructionTimeStamp;
        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }

        private string _replyText;
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }
    }
}
