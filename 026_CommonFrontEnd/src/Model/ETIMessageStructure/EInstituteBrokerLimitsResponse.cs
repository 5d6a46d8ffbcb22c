/*
 * Holds the same four broker limit fields as EInstituteBrokerLimitsRequest plus a reply code and
 * text, on top of EInstitutionInstructionBaseReply. It does not derive from the request class, so
 * the two types share field names only, and these types provide no conversion between them.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteBrokerLimitsResponse : EInstitutionInstructionBaseReply
    {
        private int defaultInstBroker;
        private int dailyInstBroker;
        private int defaultNonInstBroker;
        private int dailyNonInstBroker;
        /// <summary>
        /// ReplyCode defaults to 0 and ReplyText to null, so from these fields alone a response
        /// whose reply fields were never filled looks like one that carried a zero code.
        /// </summary>
        private int replyCode;
        private string replyText;

        public int DefaultInstBroker
        {
            get
            {
                return defaultInstBroker;
            }
            set
            {
                defaultInstBroker = value;
            }
        }

        public int DailyInstBroker
        {
            get
            {
                return dailyInstBroker;
            }
            set
            {
                dailyInstBroker = value;
            }
        }

        public int DefaultNonInstBroker
        {
            get
            {
                return defaultNonInstBroker;
            }
            set
            {
                defaultNonInstBroker = value;
            }
        }

        public int DailyNonInstBroker
        {
            get
            {
                return dailyNonInstBroker;
            }
            set
            {
                dailyNonInstBroker = value;
            }
        }

        public int ReplyCode
        {
            get
            {
                return replyCode;
            }
            set
            {
                replyCode = value;
            }
        }

        public string ReplyText
        {
            get
            {
                return replyText;
            }
            set
            {
                replyText = value;
            }
        }
    }
}
