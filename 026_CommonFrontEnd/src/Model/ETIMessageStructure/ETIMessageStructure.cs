/*
 * Declares mutable data classes, each a set of private backing fields exposed through public
 * get/set properties with no validation, conversion or other logic. Most classes take a MessageTag
 * from the abstract EBaseRequest or EBaseReply. Others derive from EBaseTradeRequest or
 * EBaseTradeReply, and a few stand alone with no base class. Some reply classes pair a record
 * count with a List<object> of rows, and the row shapes are declared here as separate classes.
 * Instances share no state and need no call order; every field holds its type's default (zero,
 * '\0' or null) until a caller sets it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Stand-alone class with no base type, so it has no MessageTag. It holds two mirrored groups
    /// of six int values: rate, three further measures, quantity and a count for the buy side, then
    /// the same for the sell side. No code here relates one side to the other or checks any value.
    /// </summary>
    public class cEPCASBESTRATESOLD
    {
        int _buyRate;
        int _buyYTM;
        int _buyYTC;
        int _buyYTP;
        int _buyQty;
        int _noOfBidBuy;
        int _sellRate;
        int _sellYTM;
        int _sellYTC;
        int _sellYTP;
        int _sellQty;
        int _noOfBidSell;
        /// <summary>
        /// Stored as a raw int with no scaling, so any decimal meaning of the rate is left to
        /// whoever reads it.
        /// </summary>
        public int BuyRate_l
        {
            get { return _buyRate; }
            set { _buyRate = value; }
        }
        public int BuyYTM_l
        {
            get { return _buyYTM; }
            set { _buyYTM = value; }
        }
        public int BuyYTC_l
        {
            get { return _buyYTC; }
            set { _buyYTC = value; }
        }
        public int BuyYTP_l
        {
            get { return _buyYTP; }
            set { _buyYTP = value; }
        }
        public int BuyQty_l
        {
            get { return _buyQty; }
            set { _buyQty = value; }
        }
        /// <summary>
        /// Kept independent of BuyQty_l: a zero count with a non-zero quantity, or the reverse, can
        /// be stored without complaint.
        /// </summary>
        public int NoOfBidBuy_l
        {
            get { return _noOfBidBuy; }
            set { _noOfBidBuy = value; }
        }
        public int SellRate_l
        {
            get { return _sellRate; }
            set { _sellRate = value; }
        }
        public int SellYTM_l
        {
            get { return _sellYTM; }
            set { _sellYTM = value; }
        }
        public int SellYTC_l
        {
            get { return _sellYTC; }
            set { _sellYTC = value; }
        }
        public int SellYTP_l
        {
            get { return _sellYTP; }
            set { _sellYTP = value; }
        }
        /// <summary>
        /// Same rule as the buy side: the sell quantity and NoOfBidSell_l are set separately and
        /// never cross-checked.
        /// </summary>
        public int SellQty_l
        {
            get { return _sellQty; }
            set { _sellQty = value; }
        }
        public int NoOfBidSell_l
        {
            get { return _noOfBidSell; }
            set { _noOfBidSell = value; }
        }
    }
    /// <summary>
    /// NoOfScrips_s and ScripCodes_la are two independent int properties. ScripCodes_la holds one
    /// int value, so it can store only a single code whatever NoOfScrips_s says, and nothing keeps
    /// the two consistent.
    /// </summary>
    public class EQUERYPCASMKTINFOREQ : EBaseRequest
    {
        int _noOfScrips;
        int _scripCodes;
        public int NoOfScrips_s
        {
            get { return _noOfScrips; }
            set { _noOfScrips = value; }
        }
        public int ScripCodes_la
        {
            get { return _scripCodes; }
            set { _scripCodes = value; }
        }
    }
    #region UserRegistration
    /// <summary>
    /// The member and trader IDs are uint, so they range from 0 to 4,294,967,295 and cannot be
    /// negative. SlotNo is a signed int, the same type as EHeader.SlotNo and
    /// EUserRegistrationReply.SlotNo, so values pass between them without a cast.
    /// </summary>
    public class EUserRegistrationRequest : EBaseRequest
    {
        int _slotNo;
        uint _memberId;
        uint _traderId;

        public int SlotNo
        {
            get => _slotNo;
            set => _slotNo = value;
        }
        public uint MemberID
        {
            get => _memberId;
            set => _memberId = value;
        }
        public uint TraderID
        {
            get => _traderId;
            set => _traderId = value;
        }
    }
    /// <summary>
    /// ErrorCode and ErrorText are set independently. A reply can carry code 0 with null text, or a
    /// code with no text, and this class does not tell success from failure.
    /// </summary>
    public class EUserRegistrationReply : EBaseReply
    {
        int _slotNo;
        uint _errorCode;
        string _errorText;

        public int SlotNo
        {
            get { return _slotNo; }
            set { _slotNo = value; }
        }
        public uint ErrorCode
        {
            get { return _errorCode; }
            set { _errorCode = value; }
        }
        public string ErrorText
        {
            get { return _errorText; }
            set { _errorText = value; }
        }
    }
    #endregion
    #region Header
    /// <summary>
    /// Stand-alone class with no MessageTag. BodyLength is uint, so a negative length cannot be
    /// represented, but nothing here compares it with any actual body size.
    /// </summary>
    public class EHeader
    {
        /// <summary>
        /// DebuggerBrowsable(Never) hides the _slotNo and _bodyLength fields from debugger variable
        /// windows, so only their properties show there; it has no effect at run time. _messageType
        /// has no such attribute and appears both as a field and as a property.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        int _slotNo;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        uint _bodyLength;
        uint _messageType;
        public int SlotNo
        {
            get => _slotNo;
            set => _slotNo = value;
        }
        public uint BodyLength
        {
            get => _bodyLength;
            set => _bodyLength = value;
        }
        public uint MessageType
        {
            get => _messageType;
            set => _messageType = value;
        }
    }
    #endregion
    #region BaseMessages
    /// <summary>
    /// Abstract, so it is only ever created through a derived class. MessageTag starts at 0 in
    /// every new instance until a caller assigns it.
    /// </summary>
    public abstract class EBaseRequest
    {
        uint _messageTag;
        public uint MessageTag
        {
            get { return _messageTag; }
            set { _messageTag = value; }
        }
    }

    /// <summary>
    /// Same shape as EBaseRequest but a separate hierarchy. A request object cannot be passed where
    /// an EBaseReply is expected, and the reverse also fails, even though both expose MessageTag.
    /// </summary>
    public abstract class EBaseReply
    {
        uint _messageTag;
        public uint MessageTag
        {
            get { return _messageTag; }
            set { _messageTag = value; }
        }
    }
    #endregion

    #region Logon
    /// <summary>
    /// Seven settable values, all strings except Filler_c. None is required, so a request with a
    /// null Password or mobile number can be built and passed on.
    /// </summary>
    public class ELogonRequest : EBaseRequest
    {
        string _password;
        /// <summary>
        /// A char field defaults to '\0' until set.
        /// </summary>
        char _filler;
        string _priMobileNo;
        string _secMobileNo;
        string _requestType;
        string _rejectionReason;
        string _emailId;
        public string Password
        {
            get => _password;
            set => _password = value;
        }
        public char Filler_c
        {
            get => _filler;
            set => _filler = value;
        }
        public string PriMobileNo
        {
            get => _priMobileNo;
            set => _priMobileNo = value;
        }
        public string SecMobileNo
        {
            get => _secMobileNo;
            set => _secMobileNo = value;
        }
        public string RequestType
        {
            get => _requestType;
            set => _requestType = value;
        }
        public string RejectionReason
        {
            get => _rejectionReason;
            set => _rejectionReason = value;
        }
        //ADD - Email Id
        public string EmailId
        {
            get => _emailId;
            set => _emailId = value;
        }
    }
    /// <summary>
    /// Derives from EBaseReply, unlike the request classes that carry mobile numbers. It holds two
    /// mobile-number strings, an email string and a short BypassFlag, and nothing here gives
    /// meaning to any flag value.
    /// </summary>
    public class EOTPgenerationUMS : EBaseReply
    {
        int _userId;
        string _dbMobileNo;
        string _dbMobileNo1;
        string _emailId;
        short _bypassFlag;
        public int UserId
        {
            get => _userId;
            set => _userId = value;
        }
        public string DBMobileNo
        {
            get => _dbMobileNo;
            set => _dbMobileNo = value;
        }
        public string DBMobileNo1
        {
            get => _dbMobileNo1;
            set => _dbMobileNo1 = value;
        }
        public string EmailId
        {
            get => _emailId;
            set => _emailId = value;
        }
        public short BypassFlag
        {
            get => _bypassFlag;
            set => _bypassFlag = value;
        }
    }
    /// <summary>
    /// The IDs are long here, while EAdminTraderOTPDetailResponse holds them as int. Copying a
    /// response ID into this request widens implicitly, but copying a request ID into the response
    /// needs an explicit cast.
    /// </summary>
    public class EAdminTraderOTPDetailRequest : EBaseRequest
    {
        long _traderId;
        long _memberId;

        public long TraderId
        {
            get => _traderId;
            set => _traderId = value;
        }
        public long MemberId
        {
            get => _memberId;
            set => _memberId = value;
        }
    }
    /// <summary>
    /// Besides the data values it carries two filler members, a short and a string. They default to
    /// 0 and null and are never interpreted here.
    /// </summary>
    public class EAdminTraderOTPDetailResponse : EBaseReply
    {
        int _traderId;
        int _memberId;
        short _bypassFlag;
        short _filler1;
        string _mobileNo;
        string _altMobileNo;
        string _emailId;
        string _filler;
        public int TraderId
        {
            get => _traderId;
            set => _traderId = value;
        }
        public int MemberId
        {
            get => _memberId;
            set => _memberId = value;
        }
        public short BypassFlag
        {
            get => _bypassFlag;
            set => _bypassFlag = value;
        }
        public short Filler1
        {
            get => _filler1;
            set => _filler1 = value;
        }
        public string MobileNo
        {
            get => _mobileNo;
            set => _mobileNo = value;
        }
        public string AltMobileNo
        {
            get => _altMobileNo;
            set => _altMobileNo = value;
        }
        public string EmailId
        {
            get => _emailId;
            set => _emailId = value;
        }
        public string Filler
        {
            get => _filler;
            set => _filler = value;
        }
    }
    /// <summary>
    /// Has the same properties as EAdminTraderOTPDetailResponse, with TraderId and MemberId widened
    /// to long. Filling one from the other compiles without casts, for example TraderId =
    /// resp.TraderId.
    /// </summary>
    public class EAdminSubmitOTPRequest : EBaseRequest
    {
        long _traderId;
        long _memberId;
        short _bypassFlag;
        short _filler1;
        string _mobileNo;
        string _filler;
        string _altMobileNo;
        string _emailId;

        public long TraderId
        {
            get => _traderId;
            set => _traderId = value;
        }
        public long MemberId
        {
            get => _memberId;
            set => _memberId = value;
        }
        public short BypassFlag
        {
            get => _bypassFlag;
            set => _bypassFlag = value;
        }
        public short Filler1
        {
            get => _filler1;
            set => _filler1 = value;
        }
        public string MobileNo
        {
            get => _mobileNo;
            set => _mobileNo = value;
        }
        public string Filler
        {
            get => _filler;
            set => _filler = value;
        }
        public string AltMobileNo
        {
            get => _altMobileNo;
            set => _altMobileNo = value;
        }
        public string EmailId
        {
            get => _emailId;
            set => _emailId = value;
        }
    }
    /// <summary>
    /// ReplyCode is a short, range -32,768 to 32,767. This class gives no meaning to any code
    /// value.
    /// </summary>
    public class EAdminSubmitOTPResponse : EBaseReply
    {
        short lReplyCode;
        public short ReplyCode
        {
            get => lReplyCode;
            set => lReplyCode = value;
        }
    }
    /// <summary>
    /// The OTP is kept as an int, so leading zeros are not preserved: an entered code of 012345 is
    /// stored and read back as 12345.
    /// </summary>
    public class EOTPValidationRequest : EBaseRequest
    {
        int lOTP;
        public int OTP
        {
            get => lOTP;
            set => lOTP = value;
        }
    }
    /// <summary>
    /// Same int storage as the request's OTP, so the same loss of leading zeros applies to any
    /// comparison made against it.
    /// </summary>
    public class EOTPValidationResponse : EBaseReply
    {
        int lOTP_;
        public int OTP
        {
            get => lOTP_;
            set => lOTP_ = value;
        }
    }
    #endregion
    /// <summary>
    /// Date and time parts are held as separate strings (Cent, Year, Month, Day, Hour, Minute,
    /// Second, and a LastLogon set without a Cent part). Building a DateTime from them needs
    /// parsing by the caller, which must handle null or non-numeric text.
    /// </summary>
    public class ELogonReply : EBaseReply
    {
        short _replyCode;
        /// <summary>
        /// TLQueryInterval is a ushort, so it ranges from 0 to 65,535; no unit is applied here.
        /// </summary>
        ushort _tlQueryInterval;
        /// <summary>
        /// Session is uint here, while ELogOffUMS.CurrentSession is int, so comparing or copying
        /// between them needs an explicit cast.
        /// </summary>
        uint _session;
        uint _txPermitted;
        string _replyMsg;
        string _messageOftheDay;
        string _cent;
        string _year;
        string _month;
        string _day;
        string _hour;
        string _minute;
        string _second;
        string _lastLogonYear;
        string _lastLogonMonth;
        string _lastLogonDay;
        string _lastLogonHour;
        string _lastLogonMinute;
        string _lastLogonSecond;
        string _twsCurVersion;
        string _twsCurRelease;
        string _scripMasterVersion;
        string _scripMasterRelease;
        string _bcastIndexId;
        /// <summary>
        /// Raw unsigned value, not scaled or formatted in this class.
        /// </summary>
        uint _indexValue;
        /// <summary>
        /// FailureCount is a ushort. Incrementing it in an unchecked context past 65,535 wraps back
        /// to 0.
        /// </summary>
        ushort _failureCount;
        ushort _deptId;
        /// <summary>
        /// The primary, secondary and multicast addresses are plain strings that are not parsed or
        /// validated, so any text, or null, can be stored.
        /// </summary>
        string _primaryIpAdd;
        string _secondaryIpAdd;
        string _multicastIpAdd;
        /// <summary>
        /// The HFLF flags, Port3 and the settlement numbers are all ushort, so values from 0 to
        /// 65,535 fit and negative values cannot be stored.
        /// </summary>
        ushort _equityHFLFFlag;
        ushort _derHFLFFlag;
        ushort _port3;
        ushort _currHFLFFlag;
        ushort _normSettNo;
        ushort _rollSettNo;
        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }
        public ushort TLQueryInterval
        {
            get => _tlQueryInterval;
            set => _tlQueryInterval = value;
        }
        public uint Session
        {
            get => _session;
            set => _session = value;
        }
        public uint TxPermitted
        {
            get => _txPermitted;
            set => _txPermitted = value;
        }
        public string ReplyMsg
        {
            get => _replyMsg;
            set => _replyMsg = value;
        }
        public string MessageOftheDay
        {
            get => _messageOftheDay;
            set => _messageOftheDay = value;
        }
        public string Cent
        {
            get => _cent;
            set => _cent = value;
        }
        public string Year
        {
            get => _year;
            set => _year = value;
        }
        public string Month
        {
            get => _month;
            set => _month = value;
        }

        public string Day
        {
            get => _day;
            set => _day = value;
        }
        public string Hour
        {
            get => _hour;
            set => _hour = value;
        }
        public string Minute
        {
            get => _minute;
            set => _minute = value;
        }
        public string Second
        {
            get => _second;
            set => _second = value;
        }
        public string LastLogonYear
        {
            get => _lastLogonYear;
            set => _lastLogonYear = value;
        }

        public string LastLogonMonth
        {
            get => _lastLogonMonth;
            set => _lastLogonMonth = value;
        }
        public string LastLogonDay
        {
            get => _lastLogonDay;
            set => _lastLogonDay = value;
        }
        public string LastLogonHour
        {
            get => _lastLogonHour;
            set => _lastLogonHour = value;
        }
        public string LastLogonMinute
        {
            get => _lastLogonMinute;
            set => _lastLogonMinute = value;
        }
        public string LastLogonSecond
        {
            get => _lastLogonSecond;
            set => _lastLogonSecond = value;
        }

        public string TWSCurVersion
        {
            get => _twsCurVersion;
            set => _twsCurVersion = value;
        }
        public string TWSCurRelease
        {
            get => _twsCurRelease;
            set => _twsCurRelease = value;
        }
        public string ScripMasterVersion
        {
            get => _scripMasterVersion;
            set => _scripMasterVersion = value;
        }
        public string ScripMasterRelease
        {
            get => _scripMasterRelease;
            set => _scripMasterRelease = value;
        }
        public string BCastIndexId
        {
            get => _bcastIndexId;
            set => _bcastIndexId = value;
        }
        public uint IndexValue
        {
            get => _indexValue;
            set => _indexValue = value;
        }
        public ushort FailureCount
        {
            get => _failureCount;
            set => _failureCount = value;
        }
        public ushort DeptId
        {
            get => _deptId;
            set => _deptId = value;
        }
        public string PrimaryIpAdd
        {
            get => _primaryIpAdd;
            set => _primaryIpAdd = value;
        }
        public string SecondaryIpAdd
        {
            get => _secondaryIpAdd;
            set => _secondaryIpAdd = value;
        }
        public string MulticastIpAdd
        {
            get => _multicastIpAdd;
            set => _multicastIpAdd = value;
        }
        public ushort EquityHFLFFlag
        {
            get => _equityHFLFFlag;
            set => _equityHFLFFlag = value;
        }
        public ushort DerHFLFFlag
        {
            get => _derHFLFFlag;
            set => _derHFLFFlag = value;
        }
        public ushort Port3
        {
            get => _port3;
            set => _port3 = value;
        }
        public ushort CurrHFLFFlag
        {
            get => _currHFLFFlag;
            set => _currHFLFFlag = value;
        }
        public ushort NormSettNo
        {
            get => _normSettNo;
            set => _normSettNo = value;
        }
        public ushort RollSettNo
        {
            get => _rollSettNo;
            set => _rollSettNo = value;
        }
    }
    #region LogOff
    /// <summary>
    /// Has exactly the same seven members as ELogonRequest but is a separate type, so one cannot be
    /// passed where the other is expected without copying each property.
    /// </summary>
    public class ElogOffRequest : EBaseRequest
    {
        string _password;
        char _filler;
        string _priMobileNo;
        string _secMobileNo;
        string _requestType;
        string _rejectionReason;
        string _emailId;
        public string Password
        {
            get => _password;
            set => _password = value;
        }
        public char Filler_c
        {
            get => _filler;
            set => _filler = value;
        }
        public string PriMobileNo
        {
            get => _priMobileNo;
            set => _priMobileNo = value;
        }
        public string SecMobileNo
        {
            get => _secMobileNo;
            set => _secMobileNo = value;
        }
        public string RequestType
        {
            get => _requestType;
            set => _requestType = value;
        }
        public string RejectionReason
        {
            get => _rejectionReason;
            set => _rejectionReason = value;
        }
        public string EmailId
        {
            get => _emailId;
            set => _emailId = value;
        }
    }

    /// <summary>
    /// Filler and Filler1 sit between ReplyCode and ReplyMsg as a short and an int. They default to
    /// zero and are not read by anything in this class.
    /// </summary>
    public class ELogOffReply : EBaseReply
    {
        short _replyCode;
        short _filler;
        int _filler1;
        string _replyMsg;

        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }

        public short Filler
        {
            get => _filler;
            set => _filler = value;
        }

        public int Filler1
        {
            get => _filler1;
            set => _filler1 = value;
        }

        public string ReplyMsg
        {
            get => _replyMsg;
            set => _replyMsg = value;
        }
    }
    #endregion
    #region UMS
    /// <summary>
    /// CurrentSession is a signed int. A uint session value above 2,147,483,647 cannot be cast into
    /// it without wrapping in an unchecked context.
    /// </summary>
    public class ELogOffUMS : EBaseReply
    {
        short _replyCode;
        int _currentSession;
        string _replyMsg;
        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }
        public int CurrentSession
        {
            get => _currentSession;
            set => _currentSession = value;
        }
        public string ReplyMsg
        {
            get => _replyMsg;
            set => _replyMsg = value;
        }
    }
    #endregion
    #region ChangePassword

    /// <summary>
    /// Old and new passwords are stored as given: nothing here checks that they differ, are
    /// non-null or meet any length.
    /// </summary>
    public class EChangePwdRequest : EBaseRequest
    {
        string _oldPassword;
        string _newPassword;

        public string OldPassword
        {
            get => _oldPassword;
            set => _oldPassword = value;
        }

        public string NewPassword
        {
            get => _newPassword;
            set => _newPassword = value;
        }
    }
    /// <summary>
    /// Like the other reply classes, it pairs a short ReplyCode with a free-text ReplyMsg that is
    /// set independently of the code.
    /// </summary>
    public class EChangePwdReply : EBaseReply
    {
        short _replyCode;
        string _replyMsg;

        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }

        public string ReplyMsg
        {
            get => _replyMsg;
            set => _replyMsg = value;
        }
    }
    #endregion
    #region TimeSync
    /// <summary>
    /// Stand-alone class. MilliSecs is a uint, so its maximum of 4,294,967,295 ms is about 49.7
    /// days (4,294,967,295 / 86,400,000).
    /// </summary>
    public class TimeSyncUMS
    {
        uint _milliSecs;

        public uint MilliSecs
        {
            get => _milliSecs;
            set => _milliSecs = value;
        }
    }
    #endregion
    #region OrderRate
    /// <summary>
    /// Stand-alone class. OrderRate, Maxslots, DisconnectLimit and MktSegment are uint and LeanStd
    /// is ushort, and nothing here relates the limits to each other.
    /// </summary>
    public class OrderRateMsg
    {
        uint _orderRate;
        uint _maxSlots;
        uint _disconnectLimit;
        ushort _leanStd;
        uint _mktSegment;

        public uint OrderRate
        {
            get => _orderRate;
            set => _orderRate = value;
        }

        public uint Maxslots
        {
            get => _maxSlots;
            set => _maxSlots = value;
        }

        public uint DisconnectLimit
        {
            get => _disconnectLimit;
            set => _disconnectLimit = value;
        }
        public ushort LeanStd
        {
            get => _leanStd;
            set => _leanStd = value;
        }
        public uint MktSegment
        {
            get => _mktSegment;
            set => _mktSegment = value;
        }
    }
    #endregion
    #region TraderPwdReset
    /// <summary>
    /// ReqTraderId is uint, while the admin OTP classes use int or long for trader IDs, so moving
    /// IDs between these types needs a cast in one direction or the other.
    /// </summary>
    public class ETraderPwdResetRequest : EBaseRequest
    {
        uint _reqTraderId;
        string _password;
        public uint ReqTraderId
        {
            get => _reqTraderId;
            set => _reqTraderId = value;
        }

        public string Password
        {
            get => _password;
            set => _password = value;
        }
    }
    public class ETraderPwdResetReply : EBaseReply
    {
        short _replyCode;
        string _replyMsg;

        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }

        public string ReplyMsg
        {
            get => _replyMsg;
            set => _replyMsg = value;
        }
    }
    #endregion
    #region TraderTradeRequest
    /// <summary>
    /// Derives from EBaseTradeRequest rather than EBaseRequest. The time is held as three separate
    /// strings plus a filler string, none of them parsed.
    /// </summary>
    public class ETraderTradeRequest : EBaseTradeRequest
    {
        string _hour;
        string _minute;
        string _second;
        string _filler;
        public string Hour
        {
            get => _hour;
            set => _hour = value;
        }

        public string Minute
        {
            get => _minute;
            set => _minute = value;
        }

        public string Second
        {
            get => _second;
            set => _second = value;
        }

        public string Filler
        {
            get => _filler;
            set => _filler = value;
        }
    }
    /// <summary>
    /// Adds only a short ReplyCode on top of EBaseTradeReply.
    /// </summary>
    public class ETraderTradeReply : EBaseTradeReply
    {
        short _replyCode;

        public short ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }
    }
    #endregion

    #region TraderTradeDownlaod
    /// <summary>
    /// NoOfRecords is an int here, while ETraderTradeUMS.NoOfRecords is uint, so carrying a count
    /// from one to the other needs an explicit cast.
    /// </summary>
    public class ETraderTradeEndOfDownload : EBaseTradeReply
    {
        int _noOfRecords;
        public int NoOfRecords
        {
            get => _noOfRecords;
            set => _noOfRecords = value;
        }
    }
    #endregion
    #region TraderTradeUMS
    /// <summary>
    /// NoOfRecords and the row list are set separately and never synchronised. For example,
    /// NoOfRecords = 3 with a null or empty list is a valid state of this object.
    /// </summary>
    public class ETraderTradeUMS : EBaseTradeReply
    {
        uint _noOfRecords;
        List<object> _tradeGroups;
        public uint NoOfRecords
        {
            get => _noOfRecords;
            set => _noOfRecords = value;
        }
        /// <summary>
        /// Elements are typed as object. A reader must cast each one back, for example
        /// (ETraderTradeUMSGrp)item, and a direct cast to the wrong type throws
        /// InvalidCastException. The list is null until assigned.
        /// </summary>
        public List<object> lstETraderTradeUMSGrp
        {
            get => _tradeGroups;
            set => _tradeGroups = value;
        }
    }
    /// <summary>
    /// Row class with no base type and no MessageTag. It mixes signed and unsigned widths: Rate,
    /// Qty and the opposite-party IDs are int, the scrip and trade IDs are uint, and TransactionId
    /// and DirtyPrice are ulong.
    /// </summary>
    public class ETraderTradeUMSGrp
    {
        uint _scripCode;
        uint _tradeId;
        int _rate;
        int _qty;
        int _oppMemberId;
        int _oppTraderId;
        /// <summary>
        /// The trade date and time are separate strings, with OrderTimeStamp as a further string.
        /// None is parsed or checked against the others.
        /// </summary>
        string _day;
        string _month;
        string _year;
        string _hour;
        string _minute;
        string _second;
        string _clientId;
        string _transactionType;
        string _buyOrSell;
        string _orderTimeStamp;
        /// <summary>
        /// TransactionId is a 64-bit unsigned value, wider than TransactionTag (uint) and TradeId
        /// (uint).
        /// </summary>
        ulong _transactionId;
        uint _transactionTag;
        uint _custCode;
        ushort _caClass;
        uint _yield;
        /// <summary>
        /// DirtyPrice is a ulong while Rate is an int, so combining them in arithmetic widens the
        /// result to ulong or needs explicit casts.
        /// </summary>
        ulong _dirtyPrice;
        public uint ScripCode
        {
            get => _scripCode;
            set => _scripCode = value;
        }
        public uint TradeId
        {
            get => _tradeId;
            set => _tradeId = value;
        }
        public int Rate
        {
            get => _rate;
            set => _rate = value;
        }
        public int Qty
        {
            get => _qty;
            set => _qty = value;
        }
        public int OppMemberId
        {
            get => _oppMemberId;
            set => _oppMemberId = value;
        }
        public int OppTraderId
        {
            get => _oppTraderId;
            set => _oppTraderId = value;
        }
        public string Day
        {
            get => _day;
            set => _day = value;
        }
        public string Month
        {
            get => _month;
            set => _month = value;
        }
        public string Year
        {
            get => _year;
            set => _year = value;
        }
        public string Hour
        {
            get => _hour;
            set => _hour = value;
        }
        public string Minute
        {
            get => _minute;
            set => _minute = value;
        }
        public string Second
        {
            get => _second;
            set => _second = value;
        }
        public string ClientId
        {
            get => _clientId;
            set => _clientId = value;
        }
        public string TransactionType
        {
            get => _transactionType;
            set => _transactionType = value;
        }
        public string BuyOrSell
        {
            get => _buyOrSell;
            set => _buyOrSell = value;
        }
        public string OrderTimeStamp
        {
            get => _orderTimeStamp;
            set => _orderTimeStamp = value;
        }
        public ulong TransactionId
        {
            get => _transactionId;
            set => _transactionId = value;
        }
        public uint TransactionTag
        {
            get => _transactionTag;
            set => _transactionTag = value;
        }
        public uint CustCode
        {
            get => _custCode;
            set => _custCode = value;
        }
        public ushort CAClass
        {
            get => _caClass;
            set => _caClass = value;
        }
        public uint Yield
        {
            get => _yield;
            set => _yield = value;
        }
        public ulong DirtyPrice
        {
            get => _dirtyPrice;
            set => _dirtyPrice = value;
        }
    }
    #endregion

    #region Message From Bow Alert Server
    /// <summary>
    /// Derives from EBaseTradeReply. Its ReplyCode is an int, unlike the short ReplyCode in the
    /// logon, logoff and password replies. DebuggerBrowsable(Never) hides its three backing fields
    /// from debugger windows, leaving only the properties visible.
    /// </summary>
    public class BowAlertUMS : EBaseTradeReply
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        int _replyCode;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        string _errorMsg;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        string _statusMsg;
        public int ReplyCode
        {
            get => _replyCode;
            set => _replyCode = value;
        }
        public string ErrorMsg
        {
            get => _errorMsg;
            set => _errorMsg = value;
        }
        public string StatusMsg
        {
            get => _statusMsg;
            set => _statusMsg = value;
        }
    }
    /// <summary>
    /// Same count-plus-list pattern as ETraderTradeUMS: NoOfRecords is not tied to the list's
    /// Count, and the list is null until assigned.
    /// </summary>
    public class EBowClientUMS : EBaseTradeReply
    {
        uint _noOfRecords;
        List<Object> _clientDetails;
        public uint NoOfRecords
        {
            get => _noOfRecords;
            set => _noOfRecords = value;
        }
        /// <summary>
        /// Elements are untyped objects, so each must be cast by its reader; nothing here restricts
        /// what type is added.
        /// </summary>
        public List<Object> lstEBowClientDetailsUMS
        {
            get => _clientDetails;
            set => _clientDetails = value;
        }
    }
    /// <summary>
    /// Another count-plus-List&lt;Object&gt; reply. EBowParticipantUserMasterDetailsUMS below has
    /// the matching row shape, but the list accepts any object.
    /// </summary>
    public class EBowParticipantUserMasterUMS : EBaseTradeReply
    {
        uint _noOfRecords;
        List<Object> _participantDetails;
        public uint NoOfRecords
        {
            get => _noOfRecords;
            set => _noOfRecords = value;
        }
        public List<Object> lstEBowParticipantUserMasterDetailsUMS
        {
            get => _participantDetails;
            set => _participantDetails = value;
        }
    }
    /// <summary>
    /// Row class with no base type. ParticipantCode, ClientID and Flag are free strings and
    /// ExchangeID and MarketID are ints, with no checks on any of them.
    /// </summary>
    public class EBowParticipantUserMasterDetailsUMS
    {
        string _participantCode;
        int _exchangeId;
        int _marketId;
        string _clientId;
        string _flag;
        public string ParticipantCode
        {
            get => _participantCode;
            set => _participantCode = value;
        }
        public int ExchangeID
        {
            get => _exchangeId;
            set => _exchangeId = value;
        }
        public int MarketID
        {
            get => _marketId;
            set => _marketId = value;
        }
        public string ClientID
        {
            get => _clientId;
            set => _clientId = value;
        }
        public string Flag
        {
            get => _flag;
            set => _flag = value;
        }
    }
    #endregion
}
