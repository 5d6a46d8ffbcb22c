/*
 * Carries the fields of a logon reply as plain get/set properties with no checks or conversions.
 * Four separate int reply codes sit beside a session key, a message text and a password-change
 * code. Nothing ties these values together, so a caller must read each one it needs.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowLogonReply
    {
        /// <summary>
        /// Every int field stays 0 until set, so an unset code and a reply that carried zero look
        /// the same.
        /// </summary>
        private int replyCode;
        private int replyCodeHttp;
        private int replyCodeOrder;
        private int replyCodeBcast;
        /// <summary>
        /// Strings start null, not empty, so readers must allow for a reply that never set them.
        /// </summary>
        private string sessionKey;
        private string replyMsg;
        private int passwordChangeCode;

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

        public int ReplyCodeHttp
        {
            get
            {
                return replyCodeHttp;
            }
            set
            {
                replyCodeHttp = value;
            }
        }

        public int ReplyCodeOrder
        {
            get
            {
                return replyCodeOrder;
            }
            set
            {
                replyCodeOrder = value;
            }
        }

        public int ReplyCodeBcast
        {
            get
            {
                return replyCodeBcast;
            }
            set
            {
                replyCodeBcast = value;
            }
        }

        public string SessionKey
        {
            get
            {
                return sessionKey;
            }
            set
            {
                sessionKey = value;
            }
        }

        public string ReplyMsg
        {
            get
            {
                return replyMsg;
            }
            set
            {
                replyMsg = value;
            }
        }

        public int PasswordChangeCode
        {
            get
            {
                return passwordChangeCode;
            }
            set
            {
                passwordChangeCode = value;
            }
        }
    }
}
