/*
 * Holds a user-rights reply. Unlike the other request and reply types here, it derives from no
 * base class and declares its own message tag, source and target member and trader IDs, random
 * key, sequence number and local timestamp, followed by a reply code, reply text and the rights
 * value. All of these are plain get/set properties.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class InstAdminUserRightsResponse
    {
        private int messageTag;
        private int sourceMember;
        private int sourceTrader;
        private int targetMember;
        private int targetTrader;
        private int randomKey;
        private int sequenceNo;
        /// <summary>
        /// The timestamp is a string, so its format is whatever the filling code supplies, and
        /// nothing parses it here.
        /// </summary>
        private string localTimeStamp;
        private int replyCode;
        private string replyText;
        /// <summary>
        /// Rights is an int like the Rights field of InstAdminUserRightsRequest, so a value copies
        /// across without conversion.
        /// </summary>
        private int rights;

        public int MessageTag
        {
            get { return messageTag; }
            set { messageTag = value; }
        }
        public int SourceMember
        {
            get { return sourceMember; }
            set { sourceMember = value; }
        }
        public int SourceTrader
        {
            get { return sourceTrader; }
            set { sourceTrader = value; }
        }
        public int TargetMember
        {
            get { return targetMember; }
            set { targetMember = value; }
        }
        public int TargetTrader
        {
            get { return targetTrader; }
            set { targetTrader = value; }
        }
        public int RandomKey
        {
            get { return randomKey; }
            set { randomKey = value; }
        }
        public int SequenceNo
        {
            get { return sequenceNo; }
            set { sequenceNo = value; }
        }
        public string LocalTimeStamp
        {
            get { return localTimeStamp; }
            set { localTimeStamp = value; }
        }
        public int ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }
        public string ReplyText
        {
            get { return replyText; }
            set { replyText = value; }
        }
        public int Rights
        {
            get { return rights; }
            set { rights = value; }
        }
    }
}
