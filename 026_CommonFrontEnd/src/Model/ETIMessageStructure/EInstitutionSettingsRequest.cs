/*
 * Carries institution settings on top of EInstitutionInstructionBaseRequest: four short codes, an
 * int timer, and input and output file paths. Every property is a bare get/set, so nothing here
 * checks that the paths exist or that the codes fall in an allowed set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstitutionSettingsRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// The four settings below are shorts, limited to -32768 through 32767; an int such as
        /// 40000 needs a cast and, unchecked, becomes -25536.
        /// </summary>
        private short brokerMasterDailyUpload;
        private short dealerReferenceID;
        private short autoReportGenIntervalTime;
        private short parentFileUploadMethod;
        /// <summary>
        /// The timer is an int rather than a short like the fields above, and this class fixes no
        /// unit for it.
        /// </summary>
        private int autoRecallTimer;
        /// <summary>
        /// Paths are plain strings that default to null; they are not normalised or validated here.
        /// </summary>
        private string inputFilePath;
        private string outputFilePath;

        public short BrokerMasterDailyUpload
        {
            get
            {
                return brokerMasterDailyUpload;
            }
            set
            {
                brokerMasterDailyUpload = value;
            }
        }

        public short DealerReferenceID
        {
            get
            {
                return dealerReferenceID;
            }
            set
            {
                dealerReferenceID = value;
            }
        }

        public short AutoReportGenIntervalTime
        {
            get
            {
                return autoReportGenIntervalTime;
            }
            set
            {
                autoReportGenIntervalTime = value;
            }
        }

        public short ParentFileUploadMethod
        {
            get
            {
                return parentFileUploadMethod;
            }
            set
            {
                parentFileUploadMethod = value;
            }
        }

        public int AutoRecallTimer
        {
            get
            {
                return autoRecallTimer;
            }
            set
            {
                autoRecallTimer = value;
            }
        }

        public string InputFilePath
        {
            get
            {
                return inputFilePath;
            }
            set
            {
                inputFilePath = value;
            }
        }

        public string OutputFilePath
        {
            get
            {
                return outputFilePath;
            }
            set
            {
                outputFilePath = value;
            }
        }        
    }
}
