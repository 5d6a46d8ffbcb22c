/*
 * Defines request and reply data types for logon, logoff and password change. Requests derive from
 * BaseRequest and replies from BaseReply, and every property simply stores its own field.
 * LogonRequest and LogOffRequest each declare the same three segment flags rather than sharing
 * them, so code handling both must treat them as separate types. ChangePasswordRequest,
 * LogOffReply and ChangePasswordReply add no members and differ from their bases only by type.
 */
namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Shared request fields: exchange, market, member and trader ids, message tag, current and new
    /// password, contact details and request type.
    /// </summary>
    public class BaseRequest
    {
        private ushort _Exchange;
        public ushort Exchange { get => _Exchange; set => _Exchange = value; }
        private ushort _Market;
        public ushort Market { get => _Market; set => _Market = value; }
        private uint _MemberID;
        public uint MemberID { get => _MemberID; set => _MemberID = value; }
        private uint _TraderID;
        public uint TraderID { get => _TraderID; set => _TraderID = value; }
        private uint _MessageTag;
        /// <summary>
        /// The block-bodied setter behaves the same as the expression-bodied ones around it.
        /// </summary>
        public uint MessageTag { get => _MessageTag; set { _MessageTag = value; } }
        private string _Password;
        public string Password { get => _Password; set => _Password = value; }
        private string _NewPassword;
        public string NewPassword { get => _NewPassword; set => _NewPassword = value; }
        /// <summary>
        /// Backing field _Filler is exposed under the name Filler_c.
        /// </summary>
        private string _Filler;
        public string Filler_c { get => _Filler; set => _Filler = value; }
        /// <summary>
        /// Both counters are stored as char, so numeric use needs an explicit conversion.
        /// </summary>
        private char _DaysLeftForPasswdExpiry;
        public char DaysLeftForPasswdExpiry { get => _DaysLeftForPasswdExpiry; set => _DaysLeftForPasswdExpiry = value; }
        private char _GraceLoginsLeft;
        public char GraceLoginsLeft { get => _GraceLoginsLeft; set => _GraceLoginsLeft = value; }
        private string _EmailId;
        public string EmailId { get => _EmailId; set => _EmailId = value; }
        private string _PriMobileNo;
        public string PriMobileNo { get => _PriMobileNo; set => _PriMobileNo = value; }
        private string _SecMobileNo;
        public string SecMobileNo { get => _SecMobileNo; set => _SecMobileNo = value; }
        private string _RequestType;
        public string RequestType { get => _RequestType; set => _RequestType = value; }
    }

    /// <summary>
    /// Adds three per-segment flags for the logon.
    /// </summary>
    public class LogonRequest : BaseRequest
    {
        private bool _EquitySegChk;
        public bool EquitySegChk { get => _EquitySegChk; set => _EquitySegChk = value; }
        private bool _COMSegChk;
        public bool COMSegChk { get => _COMSegChk; set => _COMSegChk = value; }
        private bool _CurSegChk;
        public bool CurSegChk { get => _CurSegChk; set => _CurSegChk = value; }
    }

    /// <summary>
    /// Declares the same three flags as LogonRequest; it does not inherit them from LogonRequest.
    /// </summary>
    public class LogOffRequest : BaseRequest
    {
        private bool _EquitySegChk;
        public bool EquitySegChk { get => _EquitySegChk; set => _EquitySegChk = value; }
        private bool _COMSegChk;
        public bool COMSegChk { get => _COMSegChk; set => _COMSegChk = value; }
        private bool _CurSegChk;
        public bool CurSegChk { get => _CurSegChk; set => _CurSegChk = value; }
    }

    /// <summary>
    /// Adds nothing; password fields come from BaseRequest.
    /// </summary>
    public class ChangePasswordRequest : BaseRequest
    {
    }

    /// <summary>
    /// Adds two ushort fields to the common reply header.
    /// </summary>
    public class LogonReply : BaseReply
    {
        private ushort _NormSettNo;
        public ushort NormSettNo
        {
            get => _NormSettNo;
            set => _NormSettNo = value;
        }
        private ushort _FailureCount;
        public ushort FailureCount
        {
            get => _FailureCount;
            set => _FailureCount = value;
        }
    }
    /// <summary>
    /// Carries only the inherited reply fields.
    /// </summary>
    public class LogOffReply : BaseReply
    {
    }

    public class ChangePasswordReply : BaseReply
    {
    }
}
