/*
 * Holds the fields of an authentication reply on top of EInstitutionInstructionBaseReply: a
 * numeric reply code with its text, reset-password and bypass strings, throttle settings, login
 * history, and role and rights values. Every property just stores and returns its backing field,
 * so no parsing, range check or cross-field rule is applied; an unset string reads as null and an
 * unset number as zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAuthenticationINSTResponse : EInstitutionInstructionBaseReply
    {
        private int _replyCode;     /// ReplyCode
        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }


        private string _resetPassword;       /// ResetPassword
        public string ResetPassword
        {
            get { return _resetPassword; }
            set { _resetPassword = value; }
        }


        private string _filler2;       /// Filler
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


        /// <summary>
        /// ExchangeTimestamp and LastLoginTime are raw strings, so their date format comes from
        /// whoever assigns them and must be parsed by the reader.
        /// </summary>
        private string _exchangeTimestamp;
        public string ExchangeTimestamp
        {
            get { return _exchangeTimestamp; }
            set { _exchangeTimestamp = value; }
        }


        /// <summary>
        /// The two throttle values are stored independently, and nothing here checks that they are
        /// set together or are non-negative.
        /// </summary>
        private int _throttleTimeInterval; /// ThrottleTimeInterval
        public int ThrottleTimeInterval
        {
            get { return _throttleTimeInterval; }
            set { _throttleTimeInterval = value; }
        }


        private int _throttleCount; /// ThrottleCount
        public int ThrottleCount
        {
            get { return _throttleCount; }
            set { _throttleCount = value; }
        }


        private int _heartBit; /// HeartBit
        public int HeartBit
        {
            get { return _heartBit; }
            set { _heartBit = value; }
        }


        /// <summary>
        /// DaysLeftPE and GraceLoginLeft are shorts, so they hold at most 32767 and keep a negative
        /// value if one is assigned; no floor at zero is enforced.
        /// </summary>
        private short _daysLeftPE;     /// DaysLeftPE
        public short DaysLeftPE
        {
            get { return _daysLeftPE; }
            set { _daysLeftPE = value; }
        }


        private short _graceLoginLeft;     /// GraceLoginLeft
        public short GraceLoginLeft
        {
            get { return _graceLoginLeft; }
            set { _graceLoginLeft = value; }
        }


        private string _lastLoginTime;       /// LastLoginTime
        public string LastLoginTime
        {
            get { return _lastLoginTime; }
            set { _lastLoginTime = value; }
        }


        private string _lastLoginIP;       /// LastLoginIP
        public string LastLoginIP
        {
            get { return _lastLoginIP; }
            set { _lastLoginIP = value; }
        }


        private string _loginMode;
        public string LoginMode
        {
            get { return _loginMode; }
            set { _loginMode = value; }
        }


        private string _byPassLogin;       /// ByPassLogin
        public string ByPassLogin
        {
            get { return _byPassLogin; }
            set { _byPassLogin = value; }
        }


        private short _role;     /// Role
        public short Role
        {
            get { return _role; }
            set { _role = value; }
        }


        /// <summary>
        /// Rights is an int and UserRights a string, kept side by side with no conversion, so they
        /// can disagree if only one is set.
        /// </summary>
        private int _rights; /// Rights
        public int Rights
        {
            get { return _rights; }
            set { _rights = value; }
        }


        private string _userRights;       /// UserRights
        public string UserRights
        {
            get { return _userRights; }
            set { _userRights = value; }
        }
    }
}
