/*
 * Reply model carrying a reply code and text for a trader trade, the parent and split instruction
 * IDs, two string fillers and a string timestamp. It has the same property set and types as
 * ETraderSplitInstructionResponse.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteTraderTradeResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// An unset code stays 0, and nothing here checks that ReplyText agrees with it.
        /// </summary>
        private Int32 _replyCode;
        public Int32 ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private Int32 _parentInstructionID;
        public Int32 ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }

        /// <summary>
        /// Defaults to 0 until set; the class keeps no link to any request object.
        /// </summary>
        private Int32 _splitInstructionID;
        public Int32 SplitInstructionID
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
