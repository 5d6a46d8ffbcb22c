/*
 * Declares two replies for the settings download: a status reply with reply code, reply text and
 * exchange timestamp, and a reply holding a record count, a filler and a list of settings records.
 * Neither class validates anything.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTSettingsPersonalDownloadResponse : EInstitutionInstructionBaseReply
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

        private string _exchangeTimestamp;
        public string ExchangeTimestamp
        {
            get { return _exchangeTimestamp; }
            set { _exchangeTimestamp = value; }
        }
    }

    public class EINSTSettingsPersonalDownloadUMSResponse : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// NoOfRec as a short holds at most 32767 and is independent of the list below, so whoever
        /// fills the object must keep them matching.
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
        /// The list is typed as object, so readers cast each element; it is null until set.
        /// </summary>
        private List<object> _lstEINSTSettingsPersonalDownloadUMS;
        public List<object> lstEINSTSettingsPersonalDownloadUMS
        {
            get { return _lstEINSTSettingsPersonalDownloadUMS; }
            set { _lstEINSTSettingsPersonalDownloadUMS = value; }
        }
    }
}
