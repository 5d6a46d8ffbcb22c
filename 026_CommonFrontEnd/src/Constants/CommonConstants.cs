/*
 * Defines CommonConstants, a static holder of named strings for the CommonFrontEnd.Common
 * namespace: setting and section keys, captions and messages, date and time patterns, composite
 * format strings with placeholders, file extensions and separators. Apart from the nested
 * ConstantRole class and the SplitInstructionHeaderForFileWrite method, every member is a
 * compile-time const string, so a changed value reaches another assembly only after that assembly
 * is rebuilt. Nothing here keeps state or depends on call order. Several values repeat those of
 * CommonFrontEnd.Constants, including the whole ConstantRole class. Each copy is declared on its
 * own, so changing one leaves the other untouched.
 */
namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Constants of AlertCatcherSettingVM, InstitutionParentSplitInstructionViewModel, INSTAuthenticationProcessor and others.
    /// </summary>
    public static class CommonConstants
    {
        // size
        public const string Tag_DefaultSettings = "DefaultSettings";
        public const string Tag_Exchange = "Exchange";
        // INSTAuthenticationProcessor
        public const string errorHeader = "Error header";
        /// <summary>
        /// FlieNameWRTDateFormat, dateFormat and logDateFormat, and DateFormat and DateFormat2
        /// further down, all hold the same day/month/four-digit-year pattern as separate constants,
        /// so editing one does not change the others. In .NET the slash in a format is the
        /// culture's date separator, not a literal, so the output shows a different character under
        /// a culture whose separator is not a slash, unless an invariant culture is passed.
        /// </summary>
        public const string FlieNameWRTDateFormat = "dd/MM/yyyy";
        public const string dateFormat = "dd/MM/yyyy";
        /// <summary>
        /// The pattern gives 24-hour time with seconds, so half past two in the afternoon plus
        /// seven seconds renders as 14:30:07. The colon is the culture's time separator in .NET,
        /// not a fixed character.
        /// </summary>
        public const string timeStampFormat = "HH:mm:ss";
        public const string MemberID = "MemberID";
        public const string LogInSection = "LogInSection";
        public const string TraderID = "TraderID";
        public const string BowUserInd = "BowUserInd";
        public const string Password = "Password";
        public const string unableToProcessRequest = "Unable to process request";
        /// <summary>
        /// False and True match the text that bool.ToString returns, so an ordinal comparison with
        /// a Boolean turned into text succeeds. bool.Parse also accepts them, and it ignores case.
        /// </summary>
        public const string False = "False";
        public const string IsLoggedIN = "IsLoggedIN";
        public const string logDateFormat = "dd/MM/yyyy";
        /// <summary>
        /// This is a composite format with one argument, so string.Format with a DateTime yields
        /// day, month and four-digit year as eight digits with no separators. The next constant
        /// holds the bare pattern, which gives the same text when passed straight to
        /// DateTime.ToString.
        /// </summary>
        public const string bowOrderFileFormat = "{0:ddMMyyyy}";
        public const string bowOrderFileFoldeFormat = "ddMMyyyy";
        public const string bowOrderFileHeader = "Bow order file header";
        public const string True = "True";
        public const string InitSection = "InitSection";
        public const string InstMemberId = "InstMemberId";
        public const string InstTraderId = "InstTraderId";
        public const string EquityBroadCasting = "EquityBroadCasting";
        public const string DerBroadCasting = "DerBroadCasting";
        public const string CurBroadCasting = "CurBroadCasting";
        public const string CmtyBroadCasting = "CmtyBroadCasting";
        public const string MarketInfo = "ObdenorMarketwatch";
        public const string Version = "Version";
        public const string errorexWhileceptionInI = "Error ex while cepti on in I";
        /// <summary>
        /// The pattern has two placeholders, so string.Format needs at least two arguments and
        /// throws FormatException with fewer. The values are inserted with their default ToString,
        /// separated by single spaces.
        /// </summary>
        public const string InstTraderPrevLogin = "Inst trader prev login {0} {1}";
        public const string change_password = "change_password";
        public const string Login = "login";
        public const string TradeMenu = "trademenu";
        public const string admin_password_reset = "admin_password_reset";
        // OrderRequestProcessor
        public const string Mode_ENTER = "Mode enter";
        // AlertCatcherSettingVM
        public const string ALERTCATCHERCONFIG = "Alertcatcher config";
        public const string PROFSEARCHEXTENSION = "PROFSEARCHEXTENSION";
        public const string MARKETWATCHCONFIG = "MARKETWATCHCONFIG";
        public const string COLUMN_RESET_GRID_LAYOUT = "Column reset GRID layout";
        /// <summary>
        /// YESNO_YES and YESNO_NO hold their own names as text, so they never compare equal to the
        /// mixed-case Yes held in Constants.YES.
        /// </summary>
        public const string YESNO_YES = "YESNO_YES";
        public const string YESNO_NO = "YESNO_NO";
        public const string PSELECT = "P select";
        /// <summary>
        /// PTWO, D2FOURPLACE and TWOD each take one argument with no format inside the braces, so
        /// the value is inserted with its default ToString; string.Format(PTWO, 5) gives PTWO 5.
        /// </summary>
        public const string PTWO = "PTWO {0}";
        /// <summary>
        /// STRING_ZERO and DECIMAL_POINT are strings, not chars. DECIMAL_POINT is a fixed period
        /// whatever the current culture's decimal separator is.
        /// </summary>
        public const string STRING_ZERO = "0";
        public const string DECIMAL_POINT = ".";
        public const string PMINUS = "PMINUS";
        public const string HIDDEN = "Hidden";
        public const string VISIBLE = "Visible";
        public const string D2FOURPLACE = "D2 four place {0}";
        public const string TWOD = "TWOD {0}";
        public const string FILETYPE_CSV = "FILETYPE_CSV";
        public const string CUSTOMALERTEXPFILEPATH = "Custom alert exp filepath";
        public const string ALERTSCRIPCONFIG = "Alert scrip config";
        public const string OPENFILENAME = "Open filename";
        public const string CSV_EXT = "CSV_EXT";
        public const string CSV_ONLY_FILTER = "CSV_ONLY_FILTER";
        public const string CSV_EXT_UPPER = "CSV_EXT_UPPER";
        public const string MARKETWATCHCONFIG1 = "MARKETWATCHCONFIG1";
        public const string MARKETWATCHCONFIG2 = "MARKETWATCHCONFIG2";
        public const string ALERTCATCHERCONFIG1 = "Alertcatcher config 1";
        /// <summary>
        /// CSV holds the extension with its leading dot, unlike the key-like CSV_EXT names above,
        /// so it lines up with what Path.GetExtension returns for a file ending in .csv.
        /// </summary>
        public const string CSV = ".csv";
        public const string GROUPDATA = "GROUPDATA";
        public const string DISABLE = "DISABLE";
        public const string SOUNDALERTDATA = "SOUNDALERTDATA";
        public const string ENABLEGROUPS = "ENABLEGROUPS";
        public const string GROUPDATA_GROUPVALUEQTYVAL = "Group data group value qty val";
        public const string GROUPDATA_GROUPVALUEQTYQTY = "Group data group value qty qty";
        public const string GROUPDATA_GROUPVALUEQTYVALBOTH = "Group data group value qty val both";
        public const string GROUPDATA_MARKETWATCHVALUEQTYVAL = "Group data marketwatch value qty val";
        public const string GROUPDATA_MARKETWATCHVALUEQTYQTY = "Group data marketwatch value qty qty";
        public const string GROUPDATA_MARKETWATCHVALUEQTYVALBOTH = "Group data marketwatch value qty val both";
        public const string GROUPDATA_MARKETWATCHVALUEQTY = "GROUPDATA_MARKETWATCHVALUEQTY";
        public const string HIGHLOW = "HIGHLOW";
        public const string HIGHLOW_GROUP = "HIGHLOW_GROUP";
        public const string HIGHLOW_GROUPC = "HIGHLOW_GROUPC";
        public const string HIGHLOW_GROUPPER = "HIGHLOW_GROUPPER";
        public const string HIGHLOW_GROUP52Wk = "Highlow group 52 wk";
        public const string HIGHLOW_GROUPUL = "HIGHLOW_GROUPUL";
        public const string CUSTOMSCRIP = "CUSTOMSCRIP";
        public const string ENABLELM = "ENABLELM";
        public const string ENABLE4L6LKEY = "ENABLE4L6LKEY";
        public const string ENABLEORDERENTRYKEY = "ENABLEORDERENTRYKEY";
        public const string W_FONTFAMILY = "W_FONTFAMILY";
        public const string WINDOW = "WINDOW";
        public const string W_FONTSIZE = "W_FONTSIZE";
        public const string W_FONTWEIGHT = "W_FONTWEIGHT";
        public const string W_FONTSTYLE = "W_FONTSTYLE";
        public const string SAMPLEVALUE = "SAMPLEVALUE";
        public const string FOURTEEN = "FOURTEEN";
        public const string REGULAR_EXPRESSION = "REGULAR_EXPRESSION";
        public const string ALERTHISTORY = "Alert history";
        public const string ENABLELM4L6L1 = "En ab l elm 4 L6 L1";
        // ClientBasketMapVM
        public const string C_RECORD_SEPERATOR = "C_RECORD_SEPERATOR";
        public const string C_SUCCESS = "C_SUCCESS";
        public const string C_ERROR = "C_ERROR";
        public const string C_FAIL = "C_FAIL";
        public const string LOGIN_ID = "LOGIN_ID";
        public const string COMMIT_IND = "COMMIT_IND";
        // AllDealersViewModel
        public const string extensionCSV = "extensionCSV";
        // InstitutionParentSplitInstructionViewModel
        public const string Pipe = "|";
        public const string Delete = "Delete";
        public const string AddSplit = "AddSplit";
        public const string ParentInstructionIDTitle = "Parent instruction ID title";
        public const string ParentSplitInstructionTitle = "Parent split instruction title";
        public const string NSE = "NSE";
        public const string NoInstructionsChecked = "No instructions checked";
        public const string BulkChange = "Bulk change";
        public const string MemberTraderJoinSymbol = "Member trader join symbol";
        public const string InstructionCaptionMessage = "Instruction";
        public const string CurrentSplitInstructionSavedInFile = "Current split instruction saved in file";
        public const string Emptystring = "";
        public const string CheckIOException = "Check IO exception";
        public const string InstructionDir = "InstructionDir";
        public const string DateFormat = "dd/MM/yyyy";
        public const string DescriptionFormat = "DescriptionFormat";
        public const string DateFormat2 = "dd/MM/yyyy";
        public const string DirectoryPath = "DirectoryPath";
        /// <summary>
        /// The C# escape makes this one backslash character, not two.
        /// </summary>
        public const string BackSlash = "\\";
        public const string SplitInstruction = "SplitInstruction";
        public const string ParentInstruction = "ParentInstruction";
        public const string ModeSATS_INFO = "ModeSATS_INFO";
        public const string IsSSOExceptionAlert = "IsSSOExceptionAlert";
        public const string true_capital = "true_capital";
        /// <summary>
        /// Unlike the constants around it, this is a method evaluated at run time. Callers in other
        /// assemblies therefore see a changed text without being recompiled. It also cannot appear
        /// where a constant expression is required, such as a case label or an attribute argument.
        /// </summary>
        public static string SplitInstructionHeaderForFileWrite() => "Split instruction header for file write";
        public const string CvsParentInstruction = "CvsParentInstruction";
        public const string ACW = "ACW";
        public const string RELI = "RELI";
        public const string DEALER = "DEALER";
        /// <summary>
        /// BUY holds the same text as STRING_BUY, strBuy and Order.Capitalize.Buy in
        /// CommonFrontEnd.Constants, yet it is declared separately.
        /// </summary>
        public const string BUY = "BUY";
        // InstitutionSplitInstructionViewModel
        public const string CurrentPage = "Current page";
        public const string InvestorUserRole = "InvestorUserRole";
        public const string SplitSubmitted = "SplitSubmitted";
        public const string NotPending = "Not pending";
        public const string SuccessfullySplitOrders = "Successfully split orders";
        public const string SuccessfullyPlaced = "Successfully placed";
        public const string CheckFor = "Check for";
        public const string SplitValidations = "Split validations";
        public const string NoSplitOrdersPlaced = "No split orders placed";
        public const string Confirmation = "Confirmation";
        /// <summary>
        /// TimeFormat repeats timeStampFormat from the first group.
        /// </summary>
        public const string TimeFormat = "HH:mm:ss";
        public const string EndTime = "End time";
        public const string StartTimeIs = "StartTimeIs";
        public const string EndTimeIsTo = "End time is to";
        public const string SplitInstructionTitle = "Split instruction title";
        public const string EndTimeIssue = "End time issue";
        public const string ServerTimeIs = "ServerTimeIs";
        public const string StartTimeIssue = "Start time issue";
        public const string LogInStatus = "LogInStatus";
        public const string LogOutStatus = "LogOutStatus";
        public const string ActionEdit = "Action edit";
        public const string CreateSplit = "Create split";
        public const string InstructionIdMsg = "Instruction id";
        public const string InstVenu = "Inst venu";
        // MarketWatchVM
        public const string StrikePriceFormat = "Strike price format {0}";
        public const string StrikePriceFormat2 = "Strike price format 2 {0}";
        // PersonalDownloadProgressVM
        public const string ROLE_ADMIN = "admin";
        // PersonalDownloadSettingVM
        public const string CSVFileExtension = "CSVFileExtension";
        public const string PipeFilesFilter = "PipeFilesFilter";
        public const string Msg_FileAlreadyOpen = "File already open";
        public const string CaseFileOpenExceptionMBCpation = "Case file open exception MB cpation";
        public const string PersonalDownload_TraeFiles = "Personal download trae files";
        public const string PersonalDownload_TraeReport = "Personal download trae report";
        public const string CSVDownXls_CSVDownloadPath = "CSV down xls CSV download path";
        public const string PersonalDownload_TraeHistoricalFiles = "Personal download trae historical files";
        /// <summary>
        /// This holds the same two role names as Constants.ConstantRole in CommonFrontEnd. Code
        /// inside CommonFrontEnd.Common reaches this copy as CommonConstants.ConstantRole, and the
        /// values compare equal across both copies.
        /// </summary>
        public static class ConstantRole
        {
            public const string FundManager = "FundManager";
            public const string RDealer = "RDealer";
        }
    }
}
