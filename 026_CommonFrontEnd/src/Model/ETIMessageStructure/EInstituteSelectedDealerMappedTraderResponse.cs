/*
 * Declares two replies for the mapped trader lookup: a status reply with reply code, reply text
 * and two fillers, and a reply holding a record count, a filler and a list of mapped traders. Both
 * only store values.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteSelectedDealerMappedTraderResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }


        private string _filler1;       /// Filler1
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

    public class EInstituteSelectedDealerMappedTraderUMSResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// NoOfRec is a short, at most 32767, and is not computed from MappedTraderList, so the two
        /// must be kept in agreement by whoever fills them.
        /// </summary>
        private short _noOfRec;     /// NoOfRecords
        public short NoOfRec
        {
            get { return _noOfRec; }
            set { _noOfRec = value; }
        }


        private short _filler1;     /// Filler1
        public short Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }


        /// <summary>
        /// The list holds object, so each entry must be cast before use.
        /// </summary>
        private List<object> _mappedTraderList;
        public List<object> MappedTraderList
        {
            get { return _mappedTraderList; }
            set { _mappedTraderList = value; }
        }
    }
}
