/*
 * Declares two replies for the personal download: one with reply code, reply text, two fillers and
 * an exchange timestamp, and one with a record count, a filler and a list of records. Each
 * property only stores and returns its field.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTPersonalDownloadResponse : EInstitutionInstructionBaseReply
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

        private string _filler2;
        public string Filler2
        {
            get { return _filler2;}
            set { _filler2 = value; }
        }

        private string _replyText;
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }

        private string _exchangeTimestamp;
        public string ExchangeTimestamp
        {
            get { return _exchangeTimestamp; }
            set { _exchangeTimestamp = value; }
        }
    }

    public class EINSTPersonalDownloadUMSResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// NoOfRec is a short, topping out at 32767; it is stored apart from the list and never
        /// recomputed from it.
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
        /// Elements are held as object, so the reader must cast each one, and the property returns
        /// null until a list is assigned.
        /// </summary>
        private List<object> _lstEINSTDealerPErsonalDownloadUMS;
        public List<object> lstEINSTDealerPErsonalDownloadUMS
        {
            get { return _lstEINSTDealerPErsonalDownloadUMS; }
            set { _lstEINSTDealerPErsonalDownloadUMS = value; }
        }
    }
}
