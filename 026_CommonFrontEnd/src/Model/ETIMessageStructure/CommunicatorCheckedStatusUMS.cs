/*
 * Reply model holding a 32-bit reply code, two string fillers and a reply text as plain settable
 * fields on top of EInstitutionInstructionBaseReply.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class CommunicatorCheckedStatusUMS : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// Starts at 0, so an unset code reads the same as a reply whose code really is 0.
        /// </summary>
        private Int32 _replyCode;
        public Int32 ReplyCode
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

        private string _filler2;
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
