/*
 * Constants, enums and SQL text pieces for the institution screens (parent and split instructions,
 * dealers, traders, access rights), grouped by the view model that reads them. Most classes hold
 * plain keys or captions. CommonCaptions, CommonQueries and Queries hold ColumnProfile statements,
 * either as pieces a caller closes around its own values or as methods that return finished
 * statements. RegularExpressions holds the input patterns for dealer and trader registration. The
 * enums give numbered members starting at zero.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// Constants of AllTradersViewModel.
    /// </summary>
    public static class APIConstants
    {
        public const string LoginAccessErrorLogFilePath = "Login access error log file path";
    }

    /// <summary>
    /// The application settings that InstitutionInstructionListAcknowledgeViewModel reads by description.
    /// </summary>
    public enum AppSettings
    {
        /// <summary>
        /// The only member, with value 0, so an unset AppSettings field equals SaveWindowsPosition.
        /// </summary>
        SaveWindowsPosition
    }

    /// <summary>
    /// Constants of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class Assets
    {
        public const int DLPath = 1;
        public const string SavedSuccesfull = "Saved succesfull";
        public const string institutionSplitParentInstrScreen = "Institution split parent instr screen";
        public const string New1 = "New1";
        /// <summary>
        /// A composite format with three placeholders. string.Format(FolderPathString, "A", "B",
        /// "C") gives "FolderString_A_B_C", and fewer than three arguments throw FormatException.
        /// </summary>
        public const string FolderPathString = "FolderString_{0}_{1}_{2}";
        public const string DateSettingsName = "DateSettingsName";
        public const string InputFilesFolderDate = "InputFilesFolderDate";
        public const string ParentInstructionBatchFileName = "Parent instruction batch file name";
        public const string A = "A";
        public const string U = "U";
    }

    /// <summary>
    /// Texts and keys of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class CommonCaptions
    {
        /// <summary>
        /// Holds a single apostrophe, which closes the name opened by DELETE_PROFILING.
        /// DELETE_PROFILING + "P1" + PROFILE_COL_DETAILS gives DELETE FROM ColumnProfile WHERE
        /// ProfileName = 'P1'.
        /// </summary>
        public const string PROFILE_COL_DETAILS = "'";
        public const string DELETE_PROFILING = "DELETE FROM ColumnProfile WHERE ProfileName = '";
        /// <summary>
        /// Holds quote-comma-quote, the separator between values after INSERT_INTO_M_PROFILING. The
        /// prefix + "S" + COLON + "C" + COLON + "P" + COLON + "1" + COLON + "0" + COLON + "80" +
        /// C_BRACKET ends in VALUES ('S','C','P','1','0','80').
        /// </summary>
        public const string COLON = "','";
        /// <summary>
        /// Names six columns, so six values with five COLON separators must come before C_BRACKET.
        /// Every value sits inside quotes, ColPriority, DefaultProfile and Width included.
        /// </summary>
        public const string INSERT_INTO_M_PROFILING = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        /// <summary>
        /// Closes the last quoted value and the VALUES list. Unlike the auction closer
        /// BracketWithSemiColon, it adds no semicolon.
        /// </summary>
        public const string C_BRACKET = "')";
        public const string SaveProfile = "Save profile";
        public const string MESSAGE_CAP = "Message CAP";
        public const string ACTION_CLOSE = "Action close";
        public const string INSTITUTIONPARENTSPLITINSTRUCTION = "Institution parent split instruction";
        public const string DEFAULT_PROFILE = "DEFAULT_PROFILE";
        public const string AddSubMenuProfile_HL = "AddSubMenuProfile_HL";
        public const string DEFAULT_PROFILE_USER = "DEFAULT_PROFILE_USER";
        /// <summary>
        /// ColumnNameSingle_Column and ColumnName_Column hold the same text, so both name the
        /// ColumnName result column.
        /// </summary>
        public const string ColumnNameSingle_Column = "ColumnName";
        public const string ColumnWidth_Column = "Width";
        public const string ColumnName_Column = "ColumnName";
        /// <summary>
        /// Reads every row of FieldMapping with no filter or ordering, so the row order is whatever
        /// the database returns.
        /// </summary>
        public const string SELECTFROM_MAS_FIELD_MAPPING = "SELECT * FROM FieldMapping";
        /// <summary>
        /// Returns the default profile's rows in ColPriority order. The same text appears in
        /// Queries and in the auction constants.
        /// </summary>
        public const string SELECT_FROM_M_COLUMNS_PROFILING_DEFAULT = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
        /// <summary>
        /// Pairs with PROFILE_COL_REQ_REC_ORDER, which starts with the closing apostrophe.
        /// QUERY_M_COLUMNS + "P1" + PROFILE_COL_REQ_REC_ORDER gives SELECT * FROM ColumnProfile
        /// WHERE ProfileName = 'P1' ORDER BY ColPriority.
        /// </summary>
        public const string QUERY_M_COLUMNS = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        public const string PROFILE_COL_REQ_REC_ORDER = "' ORDER BY ColPriority";
        public const string DefaultProfName = "Default prof name";
        public const string EnterValidFilename = "Enter valid filename";
        public const string ERROR = "ERROR";
        public const string OfflineProfileSave = "Offline profile save";
        public const string COLT_NM = "COLT_NM";
        public const string DIFF = "DIFF";
    }

    /// <summary>
    /// Constants of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class CommonExport
    {
        // InstitutionParentSplitInstructionViewModel
        public const string CONST_PDF_ORANGE = "CONST_PDF_ORANGE";
        /// <summary>
        /// Most values here repeat their field name. Others, such as CONST_PDF_PARENT_INSTRUCTION1
        /// or CONST_PDF_FIXMESSAGE, hold a phrase instead, so the text cannot be read off the field
        /// name.
        /// </summary>
        public const string Institution_ParentInstruction = "Institution_ParentInstruction";
        public const string CONST_PDF_PARENT_INSTRUCTION1 = "PDF parent instruction 1";
        public const string CONST_PDF_OPERATIONATTHEDEALERID = "PDF operation at the dealerid";
        public const string CONST_PDF_BUYSELL = "CONST_PDF_BUYSELL";
        public const string CONST_PDF_SCRIPID1 = "CONST_PDF_SCRIPID1";
        public const string CONST_PDF_ORDERQTY = "CONST_PDF_ORDERQTY";
        public const string CONST_PDF_TRADEQTY = "CONST_PDF_TRADEQTY";
        public const string CONST_PDF_REMAININGQTY = "CONST_PDF_REMAININGQTY";
        public const string CONST_PDF_LIMITPRICE = "PDF limit price";
        public const string CONST_PDF_FILLPRICE = "CONST_PDF_FILLPRICE";
        public const string CONST_PDF_LASTUPDATED = "CONST_PDF_LASTUPDATED";
        public const string CONST_PDF_STATUS = "CONST_PDF_STATUS";
        public const string CONST_PDF_REMARKS = "CONST_PDF_REMARKS";
        public const string CONST_PDF_PARENTINSTRUCTIONID = "PDF parent instruction id";
        public const string CONST_PDF_ACCOUNT = "CONST_PDF_ACCOUNT";
        public const string CONST_PDF_FIXMESSAGE = "PDF fix";
        public const string CONST_PDF_ONBEHALFDEALER = "CONST_PDF_ONBEHALFDEALER";
        public const string CONST_PDF_PRICECONDITION = "CONST_PDF_PRICECONDITION";
        public const string CONST_PDF_OPERATIONATTRADE = "PDF operation at trade";
        public const string CONST_PDF_UPDATEBYMEMBERID = "PDF update by memberid";
        public const string CONST_PDF_UPDATEBYTRADERID = "PDF update by traderid";
        public const string CONST_PDF_FUNDMANAGER = "CONST_PDF_FUNDMANAGER";
        public const string CONST_PDF_DELETEDQTY = "CONST_PDF_DELETEDQTY";
        public const string CONST_PDF_PRICESORT = "CONST_PDF_PRICESORT";
        public const string CONST_PDF_EXCHAGECODE = "CONST_PDF_EXCHAGECODE";
        public const string CONST_PDF_SEDOLCODE = "PDF sed ol code";
        public const string CONST_PDF_USERINSTID = "CONST_PDF_USERINSTID";
        public const string Institution_SplitInstruction = "Institution_SplitInstruction";
        public const string CONST_PDF_SPLITINSTRUCTION = "CONST_PDF_SPLITINSTRUCTION";
        public const string CONST_PDF_SPLITQTY = "CONST_PDF_SPLITQTY";
        public const string CONST_PDF_SPLITTRADEQTY = "PDF split trade qty";
        public const string CONST_PDF_REQUESTTYPE = "CONST_PDF_REQUESTTYPE";
        public const string CONST_PDF_INSTRUCTIONSTATUS = "CONST_PDF_INSTRUCTIONSTATUS";
        public const string CONST_PDF_INSTRUCTION = "CONST_PDF_INSTRUCTION";
        public const string CONST_PDF_TRADERNAME = "CONST_PDF_TRADERNAME";
        public const string CONST_PDF_SPLITINSTRUCTIONID = "CONST_PDF_SPLITINSTRUCTIONID";
        public const string CONST_PDF_SPLITPRICECONDITION = "PDF split price condition";
        public const string CONST_PDF_OPERATIINSTARTTIME = "PDF oper at i in starttime";
        public const string CONST_PDF_ENDTIME = "CONST_PDF_ENDTIME";
        /// <summary>
        /// "dd/MM/yyyy" is a .NET custom format with a two-digit day and month and a four-digit
        /// year. The "/" prints as the formatting culture's date separator, so a culture that uses
        /// "." prints dots unless CultureInfo.InvariantCulture is passed.
        /// </summary>
        public const string CONST_PDF_FOLDER_DATE_FORMAT = "dd/MM/yyyy";
        public const string CONST_PDF_DURATION = "CONST_PDF_DURATION";
        public const string CONST_PDF_INTERVAL = "CONST_PDF_INTERVAL";
        public const string CONST_PDF_FOLDER_PREFIX = "CONST_PDF_FOLDER_PREFIX";
        public const string CONST_PDF_MAXVOLUME = "CONST_PDF_MAXVOLUME";
        public const string CONST_PDF_INSTRUCTIONTYPE = "CONST_PDF_INSTRUCTIONTYPE";
        public const string CONST_PDF_RETENTION = "CONST_PDF_RETENTION";
        public const string CONST_PDF_DISCLOSEQTY = "CONST_PDF_DISCLOSEQTY";
        public const string CONST_PATH_NAMING = "CONST_PATH_NAMING";
        public const string CONST_PDF_MEMBERTRADERINFO = "PDF membertrader info";
        public const string CONST_PDF_MEMBERNAME = "CONST_PDF_MEMBERNAME";
        public const string CONST_PDF_SPLITDELETEDQTY = "PDF split deleted qty";
        /// <summary>
        /// Adds 24-hour time to the same date layout. HH runs from 00 to 23, so 3 pm prints as 15,
        /// and ":" follows the culture's time separator.
        /// </summary>
        public const string CONST_PDF_DATETIME_FORMAT2 = "dd/MM/yyyy HH:mm:ss";
        public const string CONST_PDF_FIRSTTRADE = "CONST_PDF_FIRSTTRADE";
        public const string CONST_PDF_LASTTRADE = "CONST_PDF_LASTTRADE";
        public const string CONST_PDF_SPLITINTERNALREMARKS = "PDF split internal remarks";
        public const string CONST_PDF_REJECTIONREASON = "CONST_PDF_REJECTIONREASON";
        public const string CONST_INSTITUTINAME = "Inst it ut in ame";
        public const string CONST_DEALERNAME = "CONST_DEALERNAME";
        public const string CONST_PATH_NAMING_PDF = "CONST_PATH_NAMING_PDF";
        public const string CONST_PATHNAMING_REPORTS = "CONST_PATHNAMING_REPORTS";
    }

    /// <summary>
    /// Constants of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class CommonQueries
    {
        /// <summary>
        /// Both master queries return every row and column of their table, with no WHERE or ORDER
        /// BY.
        /// </summary>
        public const string Master_ParentInstruction_Qry = "SELECT * FROM ParentInstruction";
        public const string Master_Split_ParentInstruction_Qry = "SELECT * FROM SplitInstruction";
        /// <summary>
        /// Select_InstBlotter_Qry + "P1" + SelectAll_Qry gives SELECT * FROM ColumnProfile WHERE
        /// ProfileName = 'P1' ORDER BY ColPriority. SelectAll_Qry starts with the closing
        /// apostrophe, so it is only a suffix.
        /// </summary>
        public const string Select_InstBlotter_Qry = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        public const string SelectAll_Qry = "' ORDER BY ColPriority";
        /// <summary>
        /// The same six-column prefix as CommonCaptions.INSERT_INTO_M_PROFILING. This class has no
        /// separator or closer of its own.
        /// </summary>
        public const string INSERTINTO_COLUMNPROFILE_QRY = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
    }

    /// <summary>
    /// Constants of AllDealersViewModel.
    /// </summary>
    public static class ConfigurationType
    {
        public const string EXPORTPATH = "EXPORTPATH";
    }

    /// <summary>
    /// Constants of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class ConstantDigit
    {
        public const int AMO_BatchSize255 = 255;
        /// <summary>
        /// A double, so arithmetic with it is floating-point: 5 / Integer_100 gives 0.05, whereas 5
        /// / 100 in int arithmetic gives 0.
        /// </summary>
        public const double Integer_100 = 100;
    }

    /// <summary>
    /// Constants of InstitutionInstructionListAcknowledgeViewModel.
    /// </summary>
    public static class DBTransactionType
    {
        /// <summary>
        /// Select and RowLockSelect are the distinct int codes 1 and 2. Zero matches neither.
        /// </summary>
        public const int Select = 1;
        public const int RowLockSelect = 2;
    }

    /// <summary>
    /// The EmpaneledBrokerStatus values that InstitutionSplitInstructionViewModel uses.
    /// </summary>
    public enum EmpaneledBrokerStatus
    {
        /// <summary>
        /// The only member, with value 0, so a default-initialized EmpaneledBrokerStatus equals
        /// Active.
        /// </summary>
        Active
    }

    /// <summary>
    /// Texts and keys of InstitutionInstructionListAcknowledgeViewModel.
    /// </summary>
    public static class Error
    {
        public const string profdatasavinginfileerr = "Prof data saving in file err";
        public const string Exception = "Exception";
    }

    /// <summary>
    /// Texts and keys of InstitutionAccessRightsViewModel.
    /// </summary>
    public static class ETILiterals
    {
        public const string CANVIEWINSTLEVELLIMIT = "Can view inst level limit";
        public const string CANVIEWINSTTRADER = "Can view inst trader";
    }

    /// <summary>
    /// The ETIMessageType values that InstitutionAccessRightsViewModel uses.
    /// </summary>
    public enum ETIMessageType
    {
        /// <summary>
        /// The only member, with value 0, which is default(ETIMessageType).
        /// </summary>
        InstAdminUserRightsRequest
    }

    /// <summary>
    /// Constants of InstitutionSplitInstructionViewModel, InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class InstitutionConstants
    {
        /// <summary>
        /// ConstFE holds "ConstFE" and InstructionStatusString.FE holds "FE", so the two do not
        /// compare equal.
        /// </summary>
        public const string ConstFE = "ConstFE";
        public const string SPLIT_QUANTITY = "SPLIT_QUANTITY";
        public const string TRADED_QUANTITY = "TRADED_QUANTITY";
        public const string FundManager = "FundManager";
        public const string Dealer = "Dealer";
        public const string Trader = "Trader";
    }

    /// <summary>
    /// Constants of InstitutionInstructionListAcknowledgeViewModel.
    /// </summary>
    public static class InstructionAndComponentLogPaths
    {
        public const string AcceptRejectRequest = "AcceptRejectRequest";
    }

    /// <summary>
    /// Texts and keys of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class InstructionStatusString
    {
        /// <summary>
        /// Each status value matches its field name exactly, casing included, and comparisons with
        /// == are case-sensitive.
        /// </summary>
        public const string Expired = "Expired";
        public const string Accepted = "Accepted";
        public const string Rejected = "Rejected";
        public const string PartialExecution = "PartialExecution";
        public const string FE = "FE";
    }

    /// <summary>
    /// Constants of SplitInstructionViewModel.
    /// </summary>
    public static class Keys
    {
        public const string Yes = "Yes";
        public const string No = "No";
    }

    /// <summary>
    /// Constants of InstitutionSplitInstructionViewModel.
    /// </summary>
    public static class LogConstants
    {
        public const string LOG = "LOG";
        public const string Request = "Request";
    }

    /// <summary>
    /// Texts and keys of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class LoggingMessages
    {
        public const string ExceptionMessges = "Exception messges";
    }

    /// <summary>
    /// The MasterHeader values that InstitutionInstructionListAcknowledgeViewModel uses.
    /// </summary>
    public enum MasterHeader
    {
        /// <summary>
        /// ColDescription is 0 and Others is 1. Inserting a member before them would shift these
        /// values.
        /// </summary>
        ColDescription,
        Others
    }

    /// <summary>
    /// Constants of InstitutionSplitInstructionViewModel.
    /// </summary>
    public static class OnlineMarketWatch
    {
        /// <summary>
        /// The four SplitAction keys repeat their field names. The two Description entries hold
        /// phrases instead.
        /// </summary>
        public const string SplitActionAmend = "SplitActionAmend";
        public const string SplitActionRequest = "SplitActionRequest";
        public const string SplitActionRecall = "SplitActionRecall";
        public const string SplitActionCount = "SplitActionCount";
        public const string SplitActionAmendDescription = "Split action amend description";
        public const string SplitActionRequestDescription = "Split action request description";
        public const string LIVEINDICATOR = "LIVEINDICATOR";
    }

    /// <summary>
    /// The ProfileHeader values that InstitutionInstructionListAcknowledgeViewModel uses.
    /// </summary>
    public enum ProfileHeader
    {
        /// <summary>
        /// The only member, with value 0. Its name matches the ColumnName column of ColumnProfile.
        /// </summary>
        ColumnName
    }

    /// <summary>
    /// Constants of InstitutionInstructionListAcknowledgeViewModel, AllTradersViewModel.
    /// </summary>
    public static class Queries
    {
        /// <summary>
        /// Same text as SelecttouchLineWindowMasterForColumnSelect: all default-profile rows in
        /// ColPriority order.
        /// </summary>
        public static string LoadDefaultTickersColProfileForFilter() => "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
        /// <summary>
        /// A six-column INSERT OR REPLACE prefix, identical to structAU. INSERT OR REPLACE is the
        /// SQLite form that deletes a row conflicting on a unique or primary key and inserts the
        /// new one instead of failing.
        /// </summary>
        public static string InsertAndReplaceIntoDefaultColProfileTbl() => "INSERT OR REPLACE INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        /// <summary>
        /// A plain INSERT prefix with the same text as struIN. Unlike the REPLACE form, it fails on
        /// a uniqueness conflict where the table has such a constraint.
        /// </summary>
        public static string InsertIntoDefaultColProfileTbl() => "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        public const string SelecttouchLineWindowMasterForColumnSelect = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
        /// <summary>
        /// DISTINCT returns one row per profile name, however many column rows each profile has.
        /// </summary>
        public const string SelecttouchLineWindowMaster = "SELECT DISTINCT ProfileName FROM ColumnProfile";
        public const string SelecttouchLinetouchLineWindowForColumnSelect1 = "' ORDER BY ColPriority";
        /// <summary>
        /// Together with SelecttouchLinetouchLineWindowForColumnSelect1 it forms the same text that
        /// FetchColumnFromDBForWindow builds in one call.
        /// </summary>
        public const string SelecttouchLinetouchLineWindowForColumnSelect = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        /// <summary>
        /// The quote-comma-quote value separator for the insert prefixes here, closed by structR.
        /// Six values A to F give VALUES ('A','B','C','D','E','F').
        /// </summary>
        public const string inColumnNameIN = "','";
        public const string struIN = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        public const string structR = "')";
        /// <summary>
        /// deleteQueryA + "P1" + deleteQueryB equals RemoveProfilesForDefaultColProfileTbl("P1").
        /// </summary>
        public const string deleteQueryA = "DELETE FROM ColumnProfile WHERE ProfileName = '";
        public const string deleteQueryB = "'";
        public const string structAU = "INSERT OR REPLACE INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
        /// <summary>
        /// Places screenName between the quotes. "Main" gives SELECT * FROM ColumnProfile WHERE
        /// ScreenName = 'Main' AND DefaultProfile = 1 ORDER BY ColPriority.
        /// </summary>
        public static string FetchTahwNm(string screenName) => "SELECT * FROM ColumnProfile WHERE ScreenName = '" + screenName + "' AND DefaultProfile = 1 ORDER BY ColPriority";
        /// <summary>
        /// Builds in one call what the ForColumnSelect pair builds by concatenation. "P1" gives
        /// SELECT * FROM ColumnProfile WHERE ProfileName = 'P1' ORDER BY ColPriority.
        /// </summary>
        public static string FetchColumnFromDBForWindow(string profileName) => "SELECT * FROM ColumnProfile WHERE ProfileName = '" + profileName + "' ORDER BY ColPriority";
        /// <summary>
        /// Filters on ProfileName only, so it removes that profile's rows for every screen. "P1"
        /// gives DELETE FROM ColumnProfile WHERE ProfileName = 'P1'.
        /// </summary>
        public static string RemoveProfilesForDefaultColProfileTbl(string profileName) => "DELETE FROM ColumnProfile WHERE ProfileName = '" + profileName + "'";
    }

    /// <summary>
    /// Constants of AddEditDealerTraderRegistrationVM.
    /// </summary>
    public static class RegularExpressions
    {
        /// <summary>
        /// Allows ASCII letters, digits and spaces only. The * quantifier lets an empty input pass,
        /// and "Branch 1" matches while "Branch-1" does not.
        /// </summary>
        public const string ValidateBranch = "^[a-zA-Z0-9 ]*$";
        /// <summary>
        /// Needs word characters, dots, plus signs or hyphens before the @, then word characters or
        /// hyphens, a dot, and more word characters, dots or hyphens. "a.b+c@x-y.co" matches, and
        /// "a@b" fails for lack of a dot. In .NET, \w also accepts non-ASCII letters.
        /// </summary>
        public const string ValidateEmailid = "^[\\w.+-]+@[\\w-]+\\.[\\w.-]+$";
        /// <summary>
        /// Exactly ten ASCII digits: "0123456789" matches, while spaces, a leading + or eleven
        /// digits fail. ValidateMobileDataNumber holds the same pattern.
        /// </summary>
        public const string ValidateMobileNumber = "^[0-9]{10}$";
        public const string ValidateMobileDataNumber = "^[0-9]{10}$";
        /// <summary>
        /// Matches one character that is not 0 to 9. Regex.Replace("98-76", NonNumeric, "") gives
        /// "9876".
        /// </summary>
        public const string NonNumeric = "[^0-9]";
        public const string NonNumericReplacement = "NonNumericReplacement";
    }

    /// <summary>
    /// Texts and keys of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class Titles
    {
        public const string WarningMessageTitle = "Warning title";
    }

    /// <summary>
    /// Constants of InstitutionParentInstructionViewModel.
    /// </summary>
    public static class UIProperties
    {
        /// <summary>
        /// Every value equals its field name, for example Title is "Title" and DecimalPoint is
        /// "DecimalPoint".
        /// </summary>
        public const string Title = "Title";
        public const string ScripIdList = "ScripIdList";
        public const string SelectedScripId = "SelectedScripId";
        public const string CompanyName = "CompanyName";
        public const string SelectedBuySellFlag = "SelectedBuySellFlag";
        public const string IsBuySelected = "IsBuySelected";
        public const string Quantity = "Quantity";
        public const string QuantityInWords = "QuantityInWords";
        public const string SplitQuantity = "SplitQuantity";
        public const string SplitQuantityInWords = "SplitQuantityInWords";
        public const string Price = "Price";
        public const string ConditionPrice = "ConditionPrice";
        public const string ValueInWords = "ValueInWords";
        public const string LTP = "LTP";
        public const string LTPNSE = "LTPNSE";
        public const string SelectedPriceConditionType = "SelectedPriceConditionType";
        public const string Account = "Account";
        public const string FilterTxtDealer = "FilterTxtDealer";
        public const string ScripTextbox = "ScripTextbox";
        public const string IsAccountEnable = "IsAccountEnable";
        public const string Remarks = "Remarks";
        public const string InternalRemarks = "InternalRemarks";
        public const string ReplyMessage = "ReplyMessage";
        public const string IsSuccessMessage = "IsSuccessMessage";
        public const string IsEnableFundManager = "IsEnableFundManager";
        public const string IsEnableDealer = "IsEnableDealer";
        public const string IsUpdateParentInstruction = "IsUpdateParentInstruction";
        public const string IsCloneParent = "IsCloneParent";
        public const string FundManagerListVisibility = "FundManagerListVisibility";
        public const string DealerListVisibility = "DealerListVisibility";
        public const string ParentInstructionIdList = "ParentInstructionIdList";
        public const string SelectedParentInstructionId = "SelectedParentInstructionId";
        public const string IsParentInstructionSubmited = "IsParentInstructionSubmited";
        public const string FundManagerList = "FundManagerList";
        public const string DealerList = "DealerList";
        public const string SelectedFundManager = "SelectedFundManager";
        public const string SelectedDealer = "SelectedDealer";
        public const string LableFundManager = "LableFundManager";
        public const string IsRequiredParent = "IsRequiredParent";
        public const string DecimalPoint = "DecimalPoint";
    }

    /// <summary>
    /// Texts and keys of InstitutionInstructionListAcknowledgeViewModel.
    /// </summary>
    public class WarningTexts
    {
        /// <summary>
        /// WarningTexts is not static, and Warning inherits from it, so Warning.Error and
        /// Warning.Warning reach these same constants through the derived type's name.
        /// </summary>
        public const string Error = "Error";
        public const string Warning = "Warning";
    }
    /// <summary>
    /// Texts and keys of InstitutionInstructionListAcknowledgeViewModel.
    /// </summary>
    public class Warning : WarningTexts
    {
    }

    /// <summary>
    /// Constants of InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static class winName
    {
        public const string section1 = "section1";
    }
}
