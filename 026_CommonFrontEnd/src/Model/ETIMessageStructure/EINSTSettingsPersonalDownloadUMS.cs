/*
 * Holds one settings record: a daily upload value, a recall timer and a report interval, input and
 * output file paths, a dealer reference id and an upload method code. It has no base type, and its
 * properties store values without checks, so strings start null and numbers zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTSettingsPersonalDownloadUMS
    {
        /// <summary>
        /// BrokerMasterDailyUpload and ParentFileUploadMethod are short codes rather than bool or
        /// enum, so any number the sender uses is kept as is.
        /// </summary>
        private short _brokerMasterDailyUpload;
        public short BrokerMasterDailyUpload
        {
            get { return _brokerMasterDailyUpload; }
            set { _brokerMasterDailyUpload = value; }
        }

        private int _autoRecallTimer;
        public int AutoRecallTimer
        {
            get { return _autoRecallTimer; }
            set { _autoRecallTimer = value; }
        }

        /// <summary>
        /// File paths are plain strings; no existence or format check is done on them here.
        /// </summary>
        private string _inputFilePath;
        public string InputFilePath
        {
            get { return _inputFilePath; }
            set { _inputFilePath = value; }
        }

        private short _dealerReferenceID;
        public short DealerReferenceID
        {
            get { return _dealerReferenceID; }
            set { _dealerReferenceID = value; }
        }

        private string _outputFilePath;
        public string OutputFilePath
        {
            get { return _outputFilePath; }
            set { _outputFilePath = value; }
        }

        private short _autoReportGenIntervalTime;
        public short AutoReportGenIntervalTime
        {
            get { return _autoReportGenIntervalTime; }
            set { _autoReportGenIntervalTime = value; }
        }

        private short _parentFileUploadMethod;
        public short ParentFileUploadMethod
        {
            get { return _parentFileUploadMethod; }
            set { _parentFileUploadMethod = value; }
        }
    }
}
