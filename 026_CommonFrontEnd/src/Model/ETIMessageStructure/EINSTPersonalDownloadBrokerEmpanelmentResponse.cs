/*
 * Declares two replies for the broker empanelment download: one with reply code, upload status,
 * text and exchange timestamp, and one carrying a record count, a filler and a list of records.
 * The two classes share no members declared here, and each only stores values.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTPersonalDownloadBrokerEmpanelmentResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }

        private string _brokerMasterUploadStatus;
        public string BrokerMasterUploadStatus
        {
            get { return _brokerMasterUploadStatus; }
            set { _brokerMasterUploadStatus = value; }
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

        private string _exchangeTimestamp;
        public string ExchangeTimestamp
        {
            get { return _exchangeTimestamp; }
            set { _exchangeTimestamp = value; }
        }
    }

    /// <summary>
    /// NoOfRec is a short, capping it at 32767, and nothing ties it to the list's Count, so code
    /// filling this object must keep them equal.
    /// </summary>
    public class EINSTPersonalDownloadBrokerEmpanelmentUMSResponse : EInstitutionInstructionBaseReply
    {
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
        /// The list is typed as object, so the reader must cast each element, and it stays null
        /// until assigned.
        /// </summary>
        private List<object> _lstEINSTBrokerEmpanelmentPersonalDownloadUMS;
        public List<object> lstEINSTBrokerEmpanelmentPersonalDownloadUMS
        {
            get { return _lstEINSTBrokerEmpanelmentPersonalDownloadUMS; }
            set { _lstEINSTBrokerEmpanelmentPersonalDownloadUMS = value; }
        }
    }
}
