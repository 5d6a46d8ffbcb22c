/*
 * Extends the base reply with a reply code, parent and split instruction IDs, and string fields
 * for a timestamp, reply text and two fillers, each a plain pass-through over one field. Its
 * members match EInstitutePersonalDownloadSplitInstructionResponse and
 * EOtherTerminalPositionResponse by name and type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOtherTerminalOrderResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// A fresh instance holds ReplyCode 0 and null for every string until they are set.
        /// </summary>
        private int iint_ReplyCode;
        private int iint_ParentInstructionID;
        private int iint_SplitInstructionID;
        private string iint_Filler1;
        private string iint_Filler2;
        /// <summary>
        /// The timestamp is an unparsed string; no ordering against other timestamps is checked.
        /// </summary>
        private string iint_InstructionTimeStamp;
        private string iint_ReplyText;

        public int ReplyCode
        {
            get { return iint_ReplyCode; }
            set { iint_ReplyCode = value; }
        }
        public int ParentInstructionID
        {
            get { return iint_ParentInstructionID; }
            set { iint_ParentInstructionID = value; }
        }
        public int SplitInstructionID
        {
            get { return iint_SplitInstructionID; }
            set { iint_SplitInstructionID = value; }
        }
        public string Filler1
        {
            get { return iint_Filler1; }
            set { iint_Filler1 = value; }
        }
        public string Filler2
        {
            get { return iint_Filler2; }
            set { iint_Filler2 = value; }
        }
        public string InstructionTimeStamp
        {
            get { return iint_InstructionTimeStamp; }
            set { iint_InstructionTimeStamp = value; }
        }
        public string ReplyText
        {
            get { return iint_ReplyText; }
            set { iint_ReplyText = value; }
        }
    }
}
