/*
 * Collects string keys, message texts, format patterns, loopback endpoints and small enums,
 * grouped into one class per consumer and read through the type name. Most members are const, so
 * the compiler copies their values into each caller, and a changed value takes effect only once
 * those callers are rebuilt. The few static methods instead return their text at run time. Several
 * texts recur under different names, such as a zero string, a column-name key, an error caption
 * and the date and time patterns, so each copy must be edited on its own. Strings holding {0} or
 * {1} are format patterns for string.Format, which needs one argument more than the highest
 * placeholder index.
 */
namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class All
    {
        /// <summary>
        /// Every member of All is a const string, so any of them can serve as a switch case label
        /// or an attribute argument. Most values repeat their member names; the exceptions are
        /// marked below.
        /// </summary>
        public const string Def = "Def";
        public const string Activity = "Activity";
        public const string ActivityCode = "ActivityCode";
        public const string BinaryData = "BinaryData";
        public const string Char = "Char";
        public const string EqualTo = "EqualTo";
        public const string UChar = "UChar";
        public const string Int16 = "Int16";
        public const string Version = "Version";
        public const string ActionCode = "ActionCode";
        public const string UInt16 = "UInt16";
        public const string Int32 = "Int32";
        public const string UInt32 = "UInt32";
        public const string Int64 = "Int64";
        public const string UInt64 = "UInt64";
        public const string SChar = "SChar";
        public const string UChar2 = "UChar2";
        /// <summary>
        /// Lowercase, unlike the type-name keys above, so an ordinal comparison with "Year" will
        /// not match. Signature, Rsvd and SkipChars follow the same lowercase form.
        /// </summary>
        public const string Year = "year";
        public const string UChar3 = "UChar3";
        public const string Signature = "signature";
        public const string Rsvd = "rsvd";
        public const string SkipChars = "skipchars";
        public const string rn = "rn";
        public const string Password = "Password";
        /// <summary>
        /// RepeatingGroup and RepeatingGrp hold two different texts, so a comparison against one
        /// never matches the other.
        /// </summary>
        public const string RepeatingGroup = "RepeatingGroup";
        public const string RepeatingGrp = "RepeatingGrp";
        public const string time = "time";
        public const string Source = "Source";
        public const string InTrad = "InTrad";
        public const string OutTrad = "OutTrad";
        /// <summary>
        /// The value differs from the member name: code matching on the text must look for "Code",
        /// not "MsgCode".
        /// </summary>
        public const string MsgCode = "Code";
        public const string Encryption = "Encryption";
        public const string method = "method";
        public const string LogTrad = "LogTrad";
        /// <summary>
        /// As with MsgCode, the text is "Inst" rather than the member name.
        /// </summary>
        public const string InstMsg = "Inst";
        public const string v = "v";
        /// <summary>
        /// Format pattern with one placeholder: string.Format(InstUmsLogFilePath, "A") yields
        /// InstUmsLog_A. No folder or extension is added here, so the caller supplies both.
        /// </summary>
        public const string InstUmsLogFilePath = "InstUmsLog_{0}";
        /// <summary>
        /// Same shape as the line above. The value spells ReqRep with a capital R, while the member
        /// name uses Reqrep.
        /// </summary>
        public const string InstReqrepLogFilePath = "InstReqRepLog_{0}";
    }

    /// <summary>
    /// The ApplicationType values that WorkspaceVM uses.
    /// </summary>
    public enum ApplicationType
    {
        /// <summary>
        /// The only member, so Common has the underlying value 0, which is also
        /// default(ApplicationType). Every field of this type starts as Common.
        /// </summary>
        Common
    }

    /// <summary>
    /// Texts and keys of MainWindowVM.
    /// </summary>
    public static class BinaryMessageConstants
    {
        /// <summary>
        /// These are methods rather than constants, so each call is evaluated at run time and
        /// callers keep no copy of the text. For the same reason they cannot appear in switch case
        /// labels, which need constant values. Returned literals are interned, so repeated calls
        /// give the same string instance.
        /// </summary>
        public static string DriveLink() => "DriveLink";
        public static string Profile_Folder() => "Profile_Folder";
        public static string IniFile() => "IniFile";
        public static string Speedlink() => "Speedlink";
        public static string Nill() => "Nill";
        public static string DriveLinkURL() => "DriveLinkURL";
        /// <summary>
        /// Lowercase with an underscore, so ordinal comparisons must use this exact casing. The
        /// same applies to LoggedIn_Dealer.
        /// </summary>
        public static string LoggedIn_Branch() => "loggedin_branch";
        public static string LoggedIn_Dealer() => "loggedin_dealer";
        public static string IncludingDiscReason() => "Including disc reason";
        public static string ReturnedStopOrder() => "Returned stop order";
        /// <summary>
        /// The text extends ReturnedStopOrder's text with extra letters, so the two never compare
        /// equal.
        /// </summary>
        public static string ReturnedStopOrderfeef() => "Returned stop orderfeef";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public class BoltPro
    {
        public const string EquityIP1BCastProd = "127.0.0.1";
        /// <summary>
        /// Ports are int constants inside the 0 to 65535 range that IPEndPoint accepts. Each
        /// address constant is followed by its port.
        /// </summary>
        public const int EquityPort1BCastProd = 5177;
        public const string DerivativeIP1BCastProd = "127.0.0.1";
        public const int DerivativePort1BCastProd = 5579;
        public const string CurrencyIP1BCastProd = "127.0.0.1";
        public const int CurrencyPort1BCastProd = 5379;
        /// <summary>
        /// The commodity pair and the pair after it drop the 1 from their names, but they keep the
        /// same address-then-port layout.
        /// </summary>
        public const string CommodityIPProd = "127.0.0.1";
        public const int CommodityPortBCastProd = 5436;
        public const string EgrIPProd = "127.0.0.1";
        public const int EgrPortBCastProd = 5673;
        /// <summary>
        /// InterfaceIP has no matching port constant in this class.
        /// </summary>
        public const string InterfaceIP = "127.0.0.1";
    }

    /// <summary>
    /// Constants of SpecialHoldingsVM.
    /// </summary>
    public static class BOWDef
    {
        /// <summary>
        /// Every value in BOWDef repeats its own member name exactly. The _VALUE keys are separate
        /// texts, so EX_ZALVITRO never equals EX_ZALVITRO_VALUE.
        /// </summary>
        public const string EX_ZALVITRO = "EX_ZALVITRO";
        public const string EX_NSE = "EX_NSE";
        public const string MKT_EQUITY_VALUE = "MKT_EQUITY_VALUE";
        public const string EX_ZALVITRO_VALUE = "EX_ZALVITRO_VALUE";
        public const string INSTRUMENT = "INSTRUMENT";
        public const string SYMBOL = "SYMBOL";
        public const string SCRIPCODE = "SCRIPCODE";
        public const string SERIES = "SERIES";
        public const string PRODUCTTYPE = "PRODUCTTYPE";
        public const string EXPDATE = "EXPDATE";
        public const string OPTIONTYPE = "OPTIONTYPE";
        public const string STKPRICE = "STKPRICE";
        public const string POSTEDQTY = "POSTEDQTY";
        public const string SALEAVLBQTY = "SALEAVLBQTY";
        public const string SALETRADEDQTY = "SALETRADEDQTY";
        public const string NETTRADEDQTY = "NETTRADEDQTY";
        public const string MRK = "MRK";
        public const string BEPNSE = "BEPNSE";
        public const string BLPNSE = "BLPNSE";
        public const string LTP = "LTP";
        public const string BEPMARKETPRICE = "BEPMARKETPRICE";
        public const string BLPMARKETPRICE = "BLPMARKETPRICE";
        public const string EX_NSE_VALUE = "EX_NSE_VALUE";
        public const string COMMAND = "COMMAND";
        public const string BKOFFID = "BKOFFID";
    }

    /// <summary>
    /// Texts and keys of MainWindowVM.
    /// </summary>
    public static class CaptureSource
    {
        public const string Popup = "Popup";
    }

    /// <summary>
    /// Texts and keys of LoginScreenVM.
    /// </summary>
    public static class CommonMessage
    {
        /// <summary>
        /// These hold the same texts as LangTags.Hidden and LangTags.Visible, but they are separate
        /// constants, so changing one pair leaves the other as it was.
        /// </summary>
        public const string VisibilityHidden = "Hidden";
        public const string VisibilityVisible = "Visible";
        public const string LoginConfigSection = "LoginConfigSection";
        public const string MemberIdInstKey = "MemberIdInstKey";
        public const string TraderIdInstKey = "TraderIdInstKey";
        public const string MemberIdKey = "MemberIdKey";
        public const string TraderIdKey = "TraderIdKey";
        public const string EyeMask = "EyeMask";
        public const string ZalvitroBolt = "ZalvitroBolt";
        public const string NseBolt = "NseBolt";
        public const string TerminalInstitutional = "TerminalInstitutional";
        public const string UserTrader = "UserTrader";
        public const string CmSegmentKey = "CmSegmentKey";
        public const string FndSegmentKey = "FndSegmentKey";
        public const string CurSegmentKey = "CurSegmentKey";
        public const string CdsSegmentKey = "CdsSegmentKey";
        public const string BowUserId = "BowUserId";
        public const string BOWUserIDKey = "BOWUserIDKey";
        public const string BowMappingIdKey = "BowMappingIdKey";
        /// <summary>
        /// This text is a readable label with spaces. BowUserId and BOWUserIDKey above keep the
        /// compact key form, so the two kinds are not interchangeable in comparisons.
        /// </summary>
        public const string BOWUserID = "BOW user ID";
        public const string UserInputRequired = "User input required";
        public const string BOWpassword = "BO wpassword";
        public const string PasswordRequired = "Password required";
        public const string UserIdRequired = "User id required";
        public const string BowpasswordRequired = "Bow password required";
        public const string EQXKey = "EQXKey";
        public const string COMKey = "COMKey";
        public const string CURACTKey = "CURACTKey";
        public const string SelectAnySegment = "Select any segment";
        public const string SegmentCheckBoxRequired = "Segment check box required";
        public const string EnterZALVITROMemeber = "Enter zalvitro memeber";
        public const string ApplicationBOLT = "Application BOLT";
        public const string InvalidZALVITROMemeber = "Invalid zalvitro memeber";
        public const string InvalidBTCTerminal = "Invalid BTC terminal";
        /// <summary>
        /// ZalvitroProcessName and ProcessName are distinct keys, each equal to its own member
        /// name.
        /// </summary>
        public const string ZalvitroProcessName = "ZalvitroProcessName";
        public const string ProcessName = "ProcessName";
        public const string RunFlag = "RunFlag";
        /// <summary>
        /// ZeroString and ZeroValue both hold "0", so they compare equal. Editing one leaves the
        /// other, and CommonVariables.ZERO, unchanged.
        /// </summary>
        public const string ZeroString = "0";
        public const string ZeroValue = "0";
        public const string MissedCapsLock = "MissedCapsLock";
        public const string EyeUnMask = "EyeUnMask";
    }

    /// <summary>
    /// Constants of MainWindowVM, MarketWatchVM.
    /// </summary>
    public partial class CommonVariables
    {
        /// <summary>
        /// These consts are read as CommonVariables.str_NA and so on, even though the class is not
        /// static. C# does not allow const access through an instance.
        /// </summary>
        public const string str_NA = "NA";
        /// <summary>
        /// Same text as CommonMessage.ZeroString and ZeroValue, kept as its own copy.
        /// </summary>
        public const string ZERO = "0";
        public const string Cr = "Cr";
        /// <summary>
        /// Needs two format arguments: string.Format(CR, "a", "b") yields "CR a b". Passing only
        /// one argument throws FormatException.
        /// </summary>
        public const string CR = "CR {0} {1}";
        public const string L = "L";
    }

    /// <summary>
    /// The ConnectionString values that WorkspaceVM uses.
    /// </summary>
    public enum ConnectionString
    {
        /// <summary>
        /// The single member has value 0, the default for any field of this enum, and ToString
        /// gives "MarketWatch".
        /// </summary>
        MarketWatch
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class Constants_CFE
    {
        public const string Login = "Login";
        public const string BowDecrypterdPwd = "BowDecrypterdPwd";
        /// <summary>
        /// Unlike string.Empty, a const can be used as a case label or a default parameter value.
        /// The same text is held again in LangTags.BLANK and UtilitiesHelper.EMPTY_STRING.
        /// </summary>
        public const string BlankString = "";
        /// <summary>
        /// Each broadcast flag and segment check key holds exactly its member name, so the three
        /// flags and three checks are six distinct texts.
        /// </summary>
        public const string EquityBcastFlag = "EquityBcastFlag";
        public const string DervBcastFlag = "DervBcastFlag";
        public const string CurrBcastFlag = "CurrBcastFlag";
        public const string EquitySegChk = "EquitySegChk";
        public const string COMSegChk = "COMSegChk";
        public const string CurSegChk = "CurSegChk";
        public const string IsInstTerminal = "IsInstTerminal";
        /// <summary>
        /// The text matches bool.TrueString, so bool.Parse accepts it and an ordinal comparison
        /// with true.ToString() succeeds.
        /// </summary>
        public const string TrueString = "True";
        public const string LoginInstMemberID = "LoginInstMemberID";
        public const string LoginDealerID = "LoginDealerID";
        public const string LoginPassword = "LoginPassword";
        public const string SelectAtleastOneSegment = "Select atleast one segment";
        public const string Error = "Error";
        public const string MarketMover = "MarketMover";
        public const string MainWindow = "MainWindow";
        public const string WindowMarketWatch = "WindowMarketWatch";
        public const string WindowMarketWatchRow = "Window market watch row";
        public const string WindowLoginScreen = "WindowLoginScreen";
        public const string LoginWindow = "LoginWindow";
        public const string WindowPasswordChange = "WindowPasswordChange";
        /// <summary>
        /// Carriage return followed by line feed, two characters, fixed whatever the platform's
        /// Environment.NewLine is.
        /// </summary>
        public const string NewLine = "\r\n";
        public const string DealerVerify = "DealerVerify";
        public const string Verifier = "Verifier";
        public const string Spaces = " ";
        public const string CanBypassLogin = "CanBypassLogin";
        public const string NoMemberPassword = "NoMemberPassword";
        public const string WindowErrorLogin = "Window error login";
        public const string ButtonYesNo = "Button yes no";
        public const string OrderReplace = "OrderReplace";
        public const string LoginMemberID = "LoginMemberID";
        public const string LoginTraderID = "LoginTraderID";
        public const string IsBowTerminal = "IsBowTerminal";
        public const string IsZalvitroTerminal = "IsZalvitroTerminal";
        /// <summary>
        /// A readable phrase with spaces rather than a key, unlike IsZalvitroTerminal above, so the
        /// two never match each other.
        /// </summary>
        public const string IsNotZalvitroTerminal = "Is not zalvitro terminal";
        /// <summary>
        /// Same text as CommonMessage.BowUserId. The two are separate constants, so a change to one
        /// is not seen through the other.
        /// </summary>
        public const string BowUserId = "BowUserId";
        public const string BowMappingId = "BowMappingId";
    }

    /// <summary>
    /// Texts and keys of MainWindowVM.
    /// </summary>
    public static class CustomMessageBoxHealper
    {
        /// <summary>
        /// Nested static class, so the text is read as CustomMessageBoxHealper.MessageType.Warning.
        /// </summary>
        public static class MessageType
        {
            public const string Warning = "Warning";
        }
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class Enumerators
    {
        /// <summary>
        /// Members take the default values 0, 1 and 2 in declaration order, so EQ is also
        /// default(Market). Inserting or reordering names shifts any value stored as a number,
        /// while ToString and Enum.Parse work on the names.
        /// </summary>
        public enum Market
        {
            EQ,
            DE,
            CU
        }
        /// <summary>
        /// FO is the only member, with value 0.
        /// </summary>
        public enum Exchange
        {
            FO
        }
    }

    /// <summary>
    /// Texts and keys of ColumnProfileNewVM.
    /// </summary>
    public static class IGRCommonStrings
    {
        public const string URL_PRE_EDIT_USER_SCREEN_FIELD = "URL PRE EDIT USER screen field";
        /// <summary>
        /// The four letters NULL, not a null reference: it compares unequal to null, and
        /// string.IsNullOrEmpty returns false for it.
        /// </summary>
        public const string NULL = "NULL";
        public const string DB_OPERATION_SELECT = "DB operation select";
        public const string ACTIVE = "ACTIVE";
        public const string ENTRY_TYPE_APPLICABLE = "ENTRY_TYPE_APPLICABLE";
        /// <summary>
        /// The upper-case underscore values here are key forms. The spaced values above and below
        /// are readable phrases.
        /// </summary>
        public const string RESPONSE_RECEIVED = "RESPONSE_RECEIVED";
        public const string COLUMN_PROFILE_SINGLE_SELECTION_SCREENS_FILE = "Column profile single selection screens FILE";
        public const string ALLC_TYPE = "ALLC_TYPE";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class INI
    {
        public const string PriorityConnection = "PriorityConnection";
        public const string LogSection = "LogSection";
        public const string LoginStatus = "LoginStatus";
        public const string ByPassLogin = "ByPassLogin";
        /// <summary>
        /// Nested, so these members are reached as INI.LoginMsgValues.Port and so on. Each value
        /// repeats its member name.
        /// </summary>
        public static class LoginMsgValues
        {
            public const string AvailabilityChkBox = "AvailabilityChkBox";
            public const string ConnectionType = "ConnectionType";
            public const string ProxyConnection = "ProxyConnection";
            public const string HTTPProxy = "HTTPProxy";
            public const string IPAddress = "IPAddress";
            public const string Port = "Port";
            public const string DirectConn = "DirectConn";
            public const string Connection = "Connection";
            public const string PrimaryOrSecondaryChkBox = "PrimaryOrSecondaryChkBox";
            /// <summary>
            /// Primary, Try1, Secondary and Try2 are four distinct texts, so a comparison against
            /// one never matches another.
            /// </summary>
            public const string PrimaryOrSecondaryPrimary = "PrimaryOrSecondaryPrimary";
            public const string PrimaryOrSecondaryTry1 = "PrimaryOrSecondaryTry1";
            public const string PrimaryOrSecondarySecondary = "PrimaryOrSecondarySecondary";
            public const string PrimaryOrSecondaryTry2 = "PrimaryOrSecondaryTry2";
            public const string IP1 = "IP1";
        }
    }

    /// <summary>
    /// Texts and keys of LoginScreenVM.
    /// </summary>
    public static class InstitutionMessage
    {
        /// <summary>
        /// PleaseEnter, IsRequired and Enter carry no placeholder, so a field name can only be
        /// joined to them by concatenation, not by string.Format.
        /// </summary>
        public const string PleaseEnter = "Please enter";
        public const string IsRequired = "Is required";
        public const string UserMemberEmpty = "User member empty";
        public const string UserMemberInvalid = "User member invalid";
        public const string NumericValidation = "Numeric validation";
        public const string Enter = "Enter";
        public const string TraderDealerInvalid = "Trader dealer invalid";
        public const string TraderDealerEmpty = "Trader dealer empty";
        public const string UserPasswordRequired = "User password required";
        public const string PasswordEmpty = "Password empty";
    }

    /// <summary>
    /// Constants of BasketVM. The basket filters (BktNameFilter, BktId, each closed by DESCEND)
    /// select the basket list's rows by the reply's columns; SysString names the type of the
    /// request's field arrays.
    /// </summary>
    public static class LangTags
    {
        // BasketVM
        public const string Hidden = "Hidden";
        public const string Visible = "Visible";
        /// <summary>
        /// This holds a spaced phrase, while _VMGrpSelectionChngd below holds the compact form, so
        /// the two texts differ.
        /// </summary>
        public const string VMGrpSelectionChngd = "VM grp selection chngd";
        /// <summary>
        /// Each underscore-prefixed member drops the underscore from its value. For example,
        /// _ThemeBrushColor holds "ThemeBrushColor", so a comparison against the text must omit it.
        /// </summary>
        public const string _ThemeBrushColor = "ThemeBrushColor";
        public const string BLANK = "";
        public const string _Scriptbl = "Scriptbl";
        public const string _objBasketList = "objBasketList";
        public const string Yes = "Yes";
        public const string _ThemeFontBrush = "ThemeFontBrush";
        /// <summary>
        /// NEW, ADD and UPDATE are upper case while Delete is mixed case, so each action text must
        /// be compared with its own casing.
        /// </summary>
        public const string NEW = "NEW";
        public const string CommandResult = "CommandResult";
        public const string DESC = "DESC";
        public const string BranchId = "BranchId";
        public const string BasketId = "BasketId";
        public const string _ThemeBrush = "ThemeBrush";
        public const string SLST = "SLST";
        public const string MachineId = "MachineId";
        public const string REMOVEBSKT = "REMOVEBSKT";
        /// <summary>
        /// Opens a quoted equality test: BktId + "B1" + DESCEND gives BasketId = 'B1'.
        /// </summary>
        public const string BktId = "BasketId = '";
        /// <summary>
        /// A lone single quote, which closes the value opened by BktId or BktNameFilter.
        /// </summary>
        public const string DESCEND = "'";
        public const string Cash = "Cash";
        public const string FuturePlus = "FuturePlus";
        public const string _VMGrpSelectionChngd = "VMGrpSelectionChngd";
        public const string _BKTList = "BKTList";
        public const string _VMBktIdSelectionChngd = "VMBktIdSelectionChngd";
        public const string _BktIdSelected = "BktIdSelected";
        public const string LikeEnd = "LikeEnd";
        public const string SPACE = " ";
        public const string GrpFilter = "GrpFilter";
        public const string SYMBOL = "SYMBOL";
        public const string MemberId = "MemberId";
        /// <summary>
        /// Same shape as BktId: BktNameFilter + "Main" + DESCEND gives BktName = 'Main'. BktName
        /// below is the bare column name, without the operator or quote.
        /// </summary>
        public const string BktNameFilter = "BktName = '";
        public const string TraderId = "TraderId";
        public const string BktName = "BktName";
        public const string ProductId = "ProductId";
        public const string Flags = "Flags";
        /// <summary>
        /// Full name of the string type. Type.GetType resolves it without an assembly qualifier
        /// because string lives in the core library.
        /// </summary>
        public const string SysString = "System.String";
        public const string CURLServlet = "CURLServlet";
        public const string ZALVITROScripTag = "ZALVITROScripTag";
        public const string KeySeparator = "KeySeparator";
        public const string NSEScripTag = "NSEScripTag";
        /// <summary>
        /// The numbered BKT keys are listed out of numeric order. Each is an independent constant,
        /// so their order here has no effect.
        /// </summary>
        public const string BKT4 = "BKT4";
        public const string BKT2 = "BKT2";
        public const string BKT5 = "BKT5";
        public const string ScripName = "ScripName";
        public const string UniqueId = "UniqueId";
        public const string Margin = "Margin";
        public const string IsAllowed = "IsAllowed";
        public const string Action = "Action";
        public const string UPDATE = "UPDATE";
        public const string RecCnt = "RecCnt";
        public const string BKT3 = "BKT3";
        public const string ADD = "ADD";
        public const string BKT1 = "BKT1";
        public const string BKT6 = "BKT6";
        public const string _PrdList = "PrdList";
        public const string _BktMode = "BktMode";
        public const string _VMProdIdSelectionChngd = "VMProdIdSelectionChngd";
        public const string BKT0 = "BKT0";
        public const string W1 = "W1";
        public const string BKT8 = "BKT8";
        public const string _ExchList = "ExchList";
        public const string BKT7 = "BKT7";
        public const string _MktList = "MktList";
        /// <summary>
        /// Upper case, so an ordinal comparison with "Success" will not match.
        /// </summary>
        public const string SUCCESS = "SUCCESS";
        public const string BKT10 = "BKT10";
        public const string Delete = "Delete";
        public const string _GrpList = "GrpList";
        public const string _VMExchSelectionChngd = "VMExchSelectionChngd";
        public const string _VMMktSelectionChngd = "VMMktSelectionChngd";
    }

    /// <summary>
    /// Texts and keys of OptionCalculatorVM.
    /// </summary>
    public static class LocalResources
    {
        /// <summary>
        /// Most texts here are readable phrases. The members holding {0} need exactly one format
        /// argument.
        /// </summary>
        public const string OptionCalculator_UsdInr = "Option calculator usd inr";
        public const string Common_TextBoxDefaultValue = "Common box default value";
        public const string Common_Unexpected_Error = "Common unexpected error";
        public const string Common_ErrorColor = "Common error color";
        public const string Common_Sem_CurrencySegment = "Common sem currency segment";
        public const string Common_TextBoxDefaultValue_4Zeros = "Common box default value 4 zeros";
        public const string Common_TextBoxDefaultValue_0Zeros = "Common box default value 0 zeros";
        public const string OptionCalculator_StrikePrice_InvalidMessage = "Option calculator strike price invalid";
        public const string Common_Sem_CommoditySegment = "Common sem commodity segment";
        public const string Common_Sem_DerivativeSegment = "Common sem derivative segment";
        public const string OptionCalculator_CallPremium_InvalidMesage = "Option calculator call premium invalid mesage";
        public const string OptionCalculator_PutPremium_InvalidMesage = "Option calculator put premium invalid mesage";
        public const string OptionCalculator_SpotPrice_InvalidMesage = "Option calculator spot price invalid mesage";
        public const string OptionCalculator_PremiumSpotPrice_InvalidMesage = "Option calculator premium spot price invalid mesage";
        public const string OptionCalculator_Volatility_InvalidMessage = "Option calculator volatility invalid";
        public const string OptionCalculator_InterestRate_InvalidMessage = "Option calculator interest rate invalid";
        public const string OptionCalculator_DividendYield_TextText = "Option calculator dividend yield";
        public const string OptionCalculator_SelExpDate_InvalidMessage = "Option calculator sel exp date invalid";
        public const string Common_Op_OptCal_OptionType_Call = "Common op opt cal option type call";
        public const string Common_NAN_String = "Common_NAN_String";
        public const string Common_Op_OptCal_OptionType_Put = "Common op opt cal option type put";
        /// <summary>
        /// One placeholder: string.Format(OptionCalculator_PremiumFormat, 12.5) gives "Option
        /// calculator premium format 12.5" under a culture with a dot decimal separator.
        /// </summary>
        public const string OptionCalculator_PremiumFormat = "Option calculator premium format {0}";
        public const string OptionCalculator_Formatted_NumberFormat = "Option calculator formatted number format {0}";
        public const string Common_SuccessColor = "Common success color";
        public const string OptionCalculator_PremiumSuccessMessage = "Option calculator premium success";
        public const string OptionCalculator_VolatilitySuccessMessage = "Option calculator volatility success";
        public const string OptionCalculator_CommodityOptions = "Option calculator commodity options";
        public const string Common_NumberWithFormat_000 = "Common number with format 000";
        public const string OptionCalculator_LTP_InValid = "Option calculator LTP in valid";
        public const string OptionCalculator_Formatted_NumberFormatFour = "Option calculator formatted number format four {0}";
        public const string OC_InetrestRateFile = "OC inetrest rate file";
        public const string OptionCalculator_InterestRate_Success2 = "Option calculator interest rate success 2";
        public const string OptionCalculator_InterestRate_Success1 = "Option calculator interest rate success 1";
        public const string OptionCalculator_EnterValidInterestRate = "Option calculator enter valid interest rate";
        public const string Common_NSECM = "Common_NSECM";
        public const string Common_BSECM = "Common_BSECM";
        public const string Common_OddLotPartition = "Common odd lot partition";
        /// <summary>
        /// HH is the 24-hour clock with two digits, so 9:05:07 in the evening formats as 21:05:07.
        /// In .NET custom formats the colon stands for the culture's time separator unless an
        /// invariant culture is passed. Resource.TimeFormat holds the same pattern.
        /// </summary>
        public const string Common_TimeFormat = "HH:mm:ss";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class PathNoDS_Ext
    {
        /// <summary>
        /// Day, two-digit month and four-digit year with no separators, eight digits in all.
        /// Because the day comes first, these texts do not sort in date order.
        /// </summary>
        public const string FileNameCrtnFormat = "ddMMyyyy";
        /// <summary>
        /// In .NET custom formats the slash stands for the culture's date separator, so under a
        /// culture that uses dots the output has dots unless CultureInfo.InvariantCulture is
        /// passed. Resource.DateFormat holds the same pattern.
        /// </summary>
        public const string DateFormat = "dd/MM/yyyy";
    }

    /// <summary>
    /// Constants of AddBasket.
    /// </summary>
    public static class PCommon
    {
        /// <summary>
        /// Reached as PCommon.CConsts.ErrorCaption. Its text matches Constants_CFE.Error and
        /// UI.Error, but each is its own constant.
        /// </summary>
        public static class CConsts
        {
            public const string ErrorCaption = "Error";
        }
    }

    /// <summary>
    /// Texts and keys of MarketWatchVM, InstitutionParentSplitInstructionViewModel, MainWindowVM.
    /// </summary>
    public static class Resource
    {
        // InstitutionParentSplitInstructionViewModel
        public const string MODIFYPARENTINSTITUTIONINSTRUCTION = "Modify parent institution instruction";
        public const string INSTITUTEMODIFYMESSAGE = "Institute modify";
        public const string INSTITUTION = "INSTITUTION";
        public const string SPLITPARENTINSTRUCTION = "SPLITPARENTINSTRUCTION";
        public const string MASTER = "MASTER";
        public const string CHOOSEYOURPROFILE = "CHOOSEYOURPROFILE";
        /// <summary>
        /// MASTERCOLUMNNAME and COLUMNNAME both hold "ColumnName", so they compare equal under any
        /// comparison.
        /// </summary>
        public const string MASTERCOLUMNNAME = "ColumnName";
        /// <summary>
        /// The text differs from the member name: COLUMNWIDTH holds "Width".
        /// </summary>
        public const string COLUMNWIDTH = "Width";
        public const string COLUMNNAME = "ColumnName";
        public const string MTSINSTITUTION = "M ts institution";
        public const string APANDAR = "APANDAR";
        public const string PROFILENAMEBEFORESAVE = "Profilename before save";
        public const string MTS = "MTS";
        public const string AR = "AR";
        public const string DUPLICATEPRFILENAME = "Duplicate prf i len ame";
        public const string DUPLICATEPROFILENAMETITLE = "Duplicate profilename title";
        public const string PROFILENAMECHOOSE = "Profilename choose";
        public const string FIELDNAMESUFFIX = "FIELDNAMESUFFIX";
        public const string FIELDNAMEPREFIX = "FIELDNAMEPREFIX";
        public const string DATASAVE = "Data save";
        public const string REMOVEDMODIFIEDINSTRUCTIONINSTITUTION = "Removed modified instruction institution";
        public const string REMOVEDINSTRUCTIONINSTITUTION = "Removed instruction institution";
        public const string RESUMED = "RESUMED";
        public const string CANTRESUMESUSPENDED = "Cant resume suspended";
        public const string MTSAPPLICATIONNAME = "M ts application name";
        public const string CANNOTREMODIFIEDCOMPLETE = "Cannot re modified complete";
        // MainWindowVM
        public const string TRADE_CONTROLLER = "TRADE_CONTROLLER";
        public const string FORGETPASSWORD_SENDOTP = "For get password send otp";
        public const string BOW_OTP_WINDOW_NAME = "BOW OTP window NAME";
        public const string Trade_Controller_OTP_Window = "Trade controller OTP window";
        public const string AUTHORISATION = "AUTHORISATION";
        public const string INVALID_USRROLE = "Invalid usr role";
        public const string DEALER_TRADER_SERVER_CONN_ERROR = "Dealer trader server CONN error";
        /// <summary>
        /// The text is just "Server", shorter than the member name.
        /// </summary>
        public const string SERVER_MESSAGE = "Server";
        // MarketWatchVM
        public const string EmptySpace = "Empty space";
        public const string ConvertNaN = "ConvertNaN";
        public const string TouchlineMsg2 = "Touchline msg2";
        public const string WindowMessageBoxCaption = "Window box";
        public const string FileDialogFilter = "FileDialogFilter";
        public const string IntialIndex = "IntialIndex";
        public const string SymbolTab = "SymbolTab";
        public const string TimeFormat = "HH:mm:ss";
        public const string ExportIndex = "ExportIndex";
        public const string DateFormat = "dd/MM/yyyy";
        /// <summary>
        /// Combines the two patterns above with a space between them, giving two-digit day and
        /// month, four-digit year, a space, then the 24-hour time: nineteen characters in all.
        /// </summary>
        public const string SaveDateTime = "dd/MM/yyyy HH:mm:ss";
        public const string ExportLine = "ExportLine";
        public const string ExportMessage1 = "Export 1";
        public const string MarketWatchExportMessage1 = "Market watch export 1";
        public const string ExportMessage2 = "Export 2";
        public const string GridLinesVisibility = "GridLinesVisibility";
        public const string GrdlineVisiblility = "Grdline visib li lit y";
        public const string GridLine = "GridLine";
        public const string GrdlFalse = "GrdlFalse";
        public const string ReadOnlyTabType2 = "Read only tab type2";
        public const string ReadOnlyTabType3 = "Read only tab type3";
        public const string ReadOnlyTabType1 = "Read only tab type1";
        public const string BlankRowNotAllowedMsg = "Blank row not allowed";
        public const string BlankRow = "BlankRow";
        public const string ReadOnlyTabType4 = "Read only tab type4";
        public const string ReadOnlyFileType = "Read only file type";
        public const string ReadOnlySelectedTabType = "Read only selected tab type";
        public const string ScripInsertNotAllowedMsg = "Scrip insert not allowed";
        public const string MarketWatchFileExtension = "Market watch file extension";
        public const string FileInUseMsg1 = "File in use msg1";
        public const string FileInUseMsg2 = "File in use msg2";
        public const string DecimalFormat = "DecimalFormat";
        /// <summary>
        /// Takes two format arguments, while SetProductDiffRed below takes one, so the two patterns
        /// cannot be filled by the same call.
        /// </summary>
        public const string SetProductDiffGreen = "Set product diff green {0} {1}";
        /// <summary>
        /// Plus, At and Hash hold literal symbols, while Excl, Dollar, Percentage, Hat, And and
        /// Aster hold words. Only the first kind compares equal to a typed character turned into a
        /// string.
        /// </summary>
        public const string Plus = "+";
        public const string Excl = "Excl";
        public const string At = "@";
        public const string Hash = "#";
        public const string Dollar = "Dollar";
        public const string Percentage = "Percentage";
        public const string Hat = "Hat";
        public const string And = "And";
        public const string Aster = "Aster";
        public const string Open = "Open";
        public const string Close = "Close";
        public const string SetProductDiffRed = "Set product diff red {0}";
        public const string CrAbbr = "CrAbbr";
        /// <summary>
        /// Two placeholders, filled in order: string.Format(SetColorFormat, "a", "b") gives "Set
        /// color format a b".
        /// </summary>
        public const string SetColorFormat = "Set color format {0} {1}";
        public const string LkAbbr = "LkAbbr";
    }

    /// <summary>
    /// Texts and keys of LoginScreenVM.
    /// </summary>
    public static class RoutingMessage
    {
        public const string WarningOnLogOff = "Warning on log off";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class ServiceNamespaceFiles
    {
        public const string PathName = "PathName";
    }

    /// <summary>
    /// Texts and keys of MainWindowVM.
    /// </summary>
    public static class StaticMessages
    {
        public const string Information = "Information";
        public const string TradeMenusToDLUploadSettings = "Trade menus to DL upload settings";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static class UI
    {
        public const string AdminTradeEQBin = "Admin trade EQ bin";
        public const string AdminTradeCURBin = "Admin trade CUR bin";
        public const string AdminTradeCOMBin = "Admin trade COM bin";
        /// <summary>
        /// Needs two format arguments. SenderLocationId1 and SenderLocationId2 are plain keys with
        /// no placeholders.
        /// </summary>
        public const string SenderLocationId = "Sender location id {0} {1}";
        public const string FE = "FE";
        public const string SenderLocationId1 = "SenderLocationId1";
        public const string SenderLocationId2 = "SenderLocationId2";
        public const string ClientLOCALIP = "ClientLOCALIP";
        public const string LeasedLine = "LeasedLine";
        public const string CheckLogOnRespFor = "Check log on resp for";
        public const string EquityLogOnText = "Equity log on";
        public const string MessageBoxTextAnd = "Box and";
        public const string CommodityLogOnText = "Commodity log on";
        public const string CurrLogOnText = "Curr log on";
        public const string CrendentialsMismatch = "cr end ent ia ls mismatch";
        /// <summary>
        /// Same text as Constants_CFE.Error and PCommon.CConsts.ErrorCaption, kept as a separate
        /// constant.
        /// </summary>
        public const string Error = "Error";
        public const string DisConnect = "Dis connect";
        public const string CLID = "CLID";
        public const string UID = "UID";
        public const string EQSEG = "EQSEG";
        public const string VersionInfo = "VersionInfo";
        public const string VersionNoKey = "VersionNoKey";
        public const string COMSEG = "COMSEG";
        public const string BuyOrder = "BuyOrder";
        public const string CURSEG = "CURSEG";
        public const string BRDEQ = "BRDEQ";
        public const string BRDDER = "BRDDER";
        public const string BRDCUR = "BRDCUR";
        public const string BRDCOM = "BRDCOM";
        public const string AUTO = "AUTO";
        public const string TwoClick = "TwoClick";
        public const string PendingMainAdmin = "PendingMainAdmin";
        public const string DeleteOrderAdmin = "DeleteOrderAdmin";
        public const string F2DeleteOrder = "F2DeleteOrder";
        public const string CTRLQ = "CTRLQ";
        public const string ThreeClick = "ThreeClick";
        public const string PendingTrader = "PendingTrader";
        public const string TradeLimitsTrader = "Trade limits trader";
        public const string F4TradeLimits = "F4 trade limits";
        public const string Tradeticker = "Tradeticker";
        public const string OS = "OS";
        public const string DefaultOrderEntryKey = "DefaultOrderEntryKey";
        /// <summary>
        /// Two arguments fill {0} and {1} in that order. Extra arguments beyond these are ignored
        /// by string.Format, and fewer than two throw FormatException.
        /// </summary>
        public const string InstTraderPrevLogin = "Inst trader prev login {0} {1}";
        public const string Normal = "Normal";
    }

    /// <summary>
    /// Constants of MainWindowVM.
    /// </summary>
    public static partial class UIInterations
    {
        public const string FixedSensex = "Fixed sensex";
        /// <summary>
        /// One placeholder: string.Format(GetCommonText, "x") gives "Get common x".
        /// </summary>
        public const string GetCommonText = "Get common {0}";
        public const string GetNullValue = "GetNullValue";
        /// <summary>
        /// BowProLauncher below holds a compact key, while this member and BowProLauncherArgs hold
        /// spaced phrases.
        /// </summary>
        public const string BowProLauncherProxy = "Bow pro launcher proxy";
        public const string BowProLauncher = "BowProLauncher";
        public const string BowProLauncherArgs = "Bow pro launcher args";
    }

    /// <summary>
    /// Texts of ClientBasketMapVM: the list action and row state, the empty text.
    /// </summary>
    public static class UtilitiesHelper
    {
        /// <summary>
        /// Upper case, so an ordinal comparison with "List" does not match.
        /// </summary>
        public const string LIST = "LIST";
        public const string EMPTY_STRING = "";
    }

    /// <summary>
    /// The UserTypes values that LoginScreenVM uses.
    /// </summary>
    public enum UserTypes
    {
        /// <summary>
        /// Trading is 0 and Institution is 1 by declaration order, so Trading is
        /// default(UserTypes), and a value stored as a number depends on this order.
        /// </summary>
        Trading,
        Institution
    }
}
