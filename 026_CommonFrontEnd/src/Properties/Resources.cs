/*
 * Holds the front end's fixed texts as compile-time constants: keys and messages grouped by the
 * screen that reads them, date and number formats, composite format patterns and pieces of SQL for
 * the ColumnProfile table. Properties carries the sensex graph's names and texts directly, and its
 * nested Resources class carries the rest. CommonFrontEnd.Resources below inherits from that
 * nested class, so the same constants also read as Resources.Name. Because they are const, each
 * value is copied into the code that uses it at compile time, so changing one means rebuilding
 * every assembly that reads it.
 */
namespace CommonFrontEnd
{
    /// <summary>
    /// The resource texts of the front end (Resources) and the constants that the sensex graph reads under this name.
    /// </summary>
    public static class Properties
    {
        /// <summary>
        /// Names and texts that the sensex graph reads straight from Properties, not from the
        /// nested Resources class.
        /// </summary>
        public const string strIsLoad = "IsLoad";
        public const string strsensexGraphTitle = "SensexGraphTitle";
        public const string strisManualScroll = "IsManualScroll";
        public const string strSensexTitle = "Sensex title";
        public const string strBarGraph = "BarGraph";
        /// <summary>
        /// A single vertical bar, the same separator the INST log writer puts between the fields of
        /// a line. Splitting a|b|c on it gives three parts, and a bar inside a field would add one
        /// more.
        /// </summary>
        public const string strSeperator = "|";
        public const string strContinuousGraph = "ContinuousGraph";
        public const string strAreaGraph = "AreaGraph";
        /// <summary>
        /// A custom .NET time format on the 24-hour clock: a quarter past two in the afternoon
        /// prints as 14:15:00, whereas hh would print 02:15:00. Here mm is minutes, while MM would
        /// be the month.
        /// </summary>
        public const string strTimeFormat = "HH:mm:ss";
        /// <summary>
        /// Read as a custom numeric format, the two zero placeholders set a minimum width of two
        /// digits: 7 prints as 07, 12 as 12 and 123 as 123, because extra digits are never cut off.
        /// </summary>
        public const string strIntOf2Bit = "00";
        public const string strSeperatorForSensexTimeBrd = "Seperator for sensex time brd";
        public const string strTextType = "Type";
        public const string strMinus = "-";
        /// <summary>
        /// A composite format with one slot: string.Format(strLTPFormat, 1234.5) gives LTP format
        /// 1234.5. A format call with no argument for {0} throws FormatException.
        /// </summary>
        public const string strLTPFormat = "LTP format {0}";
        public const string strFF00A7ED = "FF00A7ED";
        public const string strFFF12424 = "FFF12424";
        public const string strFFFC8E27 = "FFFC8E27";
        public const string strNotepadDefaultExt = "Notepad default ext";
        public const string strNotepadFilter = "Notepad filter";
        public const string strSensexTimeSeperator = "SensexTimeSeperator";
        public const string strSensexValueStrip = "SensexValueStrip";
        public const string strSensexValueEndStrip = "Sensex value end strip";
        public const string strSensexTimeStrip = "SensexTimeStrip";
        public const string strFileSavedTo = "File saved to";
        public const string strSaveAsNotepad = "Save as notepad";
        /// <summary>
        /// Not static, unlike Settings below, because a static class cannot be a base class:
        /// CommonFrontEnd.Resources derives from it and so exposes every constant here as
        /// Resources.Name. Inside Properties, the bare name Resources means this nested class;
        /// elsewhere in the namespace it means the derived one. Both give the same values.
        /// </summary>
        public class Resources
        {
            // Views
            public const string MessagesFilename = "Messages filename";
            public const string LOGPath = "LOG path";
            // AlertCatcherSettingVM
            public const string ModifyContent = "ModifyContent";
            public const string ERR_SELECT_GROUPS = "ERR select groups";
            public const string INFO = "INFO";
            public const string ERR_VALUEQTY_FEILD = "ERR value qty feild";
            public const string ERROR = "ERROR";
            public const string ERR_VALUEQTY_FEILD_BOTH = "ERR value qty feild BOTH";
            public const string ERR_VALUE_FEILD_BOTH = "Err value feild both";
            public const string ERR_QTY_FEILD_BOTH = "Err qty feild both";
            public const string AT_BOTH = "AT_BOTH";
            public const string AT_ANY = "AT_ANY";
            public const string ALERT_SETTINGS = "Alert settings";
            public const string ALERTS_UPDATEMW = "Alerts update mw";
            public const string ERR_ALERT_SELECT = "ERR alert select";
            public const string WARNING_MSG = "Warning";
            public const string CHGTXT = "Chg";
            public const string CHGZERO = "Chg zero";
            public const string CHGONEIGHTY = "Chg on eighty";
            public const string CHGRANGE = "Chg range";
            public const string EMPTY_HIGH_LOW_GROUP = "Empty high low group";
            public const string LIMITPOSITION = "Limit position";
            public const string MBA_INVENTORYLEVEL3 = "MBA inventory level 3";
            public const string MBA_INVENTORYLEVEL5 = "MBA inventory level 5";
            public const string NOT_EM_PRICE = "Not em price";
            public const string NOT_EM_HIGHER = "NOT EM higher";
            public const string NOT_NEG_PRICE = "Not neg price";
            public const string NOT_EM_PRICE_PERC = "Not em price perc";
            public const string NOT_EM_UPPER_PERC = "Not em upper perc";
            public const string NOT_NEG_PERCENTAGE = "NOT NEG percentage";
            public const string PERCENTAGE_RANGE = "Percentage range";
            public const string DeleteScripAlert = "Delete scrip alert";
            public const string GRIDLAYOUT_EXTENSION = "GRIDLAYOUT_EXTENSION";
            public const string CAWHEADER = "CAWHEADER";
            public const string PERCENTAGESYMBOLS = "PERCENTAGESYMBOLS";
            public const string SUCCESS = "SUCCESS";
            public const string FILE_SAVED = "File saved";
            public const string ERR_IOEXCEPTION = "ERR io exception";
            public const string ERROR_ENCOUNTERED = "Error encount e red";
            public const string NO_DATA_SAVE = "No data save";
            public const string LOADCSVMESSAGE = "Load csv";
            public const string CSV_FILE_LAYOUT = "CSV FILE layout";
            public const string NOTIFICATION = "NOTIFICATION";
            public const string LOAD_SCRIP_ERROR = "Load scrip error";
            public const string LOAD_ERROR = "Load error";
            public const string CA_LPOS = "CA_LPOS";
            public const string CA_LSCRIPSUP = "CA l scrips up";
            public const string CA_LPRICE = "CA_LPRICE";
            public const string CA_UPRICE = "CA_UPRICE";
            public const string CA_TRIGGERSTATE = "CA_TRIGGERSTATE";
            public const string CA_TRIGGERTIME = "CA_TRIGGERTIME";
            public const string SCRIPID_LOAD = "SCRIPID_LOAD";
            public const string INVALIDFILE = "Invalid file";
            public const string ZERO_PRICE_PERCENTGE_SCRIP = "ZERO price percent ge scrip";
            public const string ERRATLN = "ERRATLN";
            public const string LOADING_SCRIP_SUCCESS = "Loading scrip success";
            public const string ERR_MARKETWATCH = "ERR marketwatch";
            public const string APPLYTXT = "APPLYTXT";
            public const string Cancel = "Cancel";
            public const string MODIFY_VALUE = "MODIFY_VALUE";
            public const string FONTSTYLE = "FONTSTYLE";
            public const string NSEPreOpenOrdHistory = "NSE pre open ord history";
            public const string HISTORY_SAVE_EXTENSION = "HISTORY_SAVE_EXTENSION";
            public const string SAVING_ERR = "Saving ERR";
            public const string PATH = "PATH";
            public const string HISTORY_ALERT = "History alert";
            public const string TRIGGER_IF_BELOW = "TRIGGER_IF_BELOW";
            public const string TRIGGER_IF_ABOVE = "TRIGGER_IF_ABOVE";
            public const string TRIGGER_IF_BELOW_LTP = "Trigger IF below LTP";
            public const string TRIGGER_IF_ABOVE_LTP = "Trigger IF above LTP";
            // AlertCatcherVM
            public const string AlertHistoryFolderName = "Alert history folder name";
            /// <summary>
            /// Day-first date with 24-hour time. In .NET the / stands for the current culture's
            /// date separator, so under a culture that separates with dots the output has dots,
            /// unless the call passes CultureInfo.InvariantCulture.
            /// </summary>
            public const string AlertHistEnteryValueUpdateDateTimeFormat = "dd/MM/yyyy HH:mm:ss";
            public const string AlertHistoryHeader = "Alert history header";
            public const string IOExceptionLogs = "IO exception logs";
            public const string UnexpectedError = "Unexpected error";
            public const string MenuVolQtyGridLines = "Menu vol qty grid lines";
            public const string MenuHighLowGridLines = "Menu high low grid lines";
            public const string AddSubMenuProfile = "AddSubMenuProfile";
            public const string AddSubMenuProfile_HL = "AddSubMenuProfile_HL";
            public const string AlertCatcherWindow = "Alert catcher window";
            public const string DefaultProfileName = "DefaultProfileName";
            public const string AlertCatcherWindowHighLow = "Alert catcher window high low";
            public const string DefaultProfileName_UserDB = "Default profile name user DB";
            public const string ColumnName_UserDB = "ColumnName";
            public const string ScripCodeName_UserDB = "Width";
            public const string ScripCodeName = "ColumnName";
            /// <summary>
            /// Picks every row flagged DefaultProfile = 1, lowest ColPriority first. There is no
            /// ScreenName condition, so the default rows of every screen come back in one result.
            /// </summary>
            public const string QueryFetchDefaultProfileForVQColumns = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            public const string QueryFetchDefaultProfileForAC = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            /// <summary>
            /// The opening half of a statement. The profile name and OrderByScripCodeName complete
            /// it: this + Compact + that gives SELECT * FROM ColumnProfile WHERE ProfileName =
            /// 'Compact' ORDER BY ColPriority. The name sits between single quotes, so it is
            /// matched exactly, as text.
            /// </summary>
            public const string QueryFetchOtherProfileForAC = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
            /// <summary>
            /// Closes the quote opened by QueryFetchOtherProfileForAC or
            /// QueryFetchOtherProfileForHL and adds the ordering. Without it the statement ends
            /// inside an open string literal, and SQLite rejects it.
            /// </summary>
            public const string OrderByScripCodeName = "' ORDER BY ColPriority";
            public const string NoProfileSelectedMsg = "No profile selected";
            public const string ProfileDef = "Profile def";
            public const string DuplicateProfile = "Duplicate profile";
            public const string ColumnHeader0 = "Column header 0";
            public const string MessageBoxStandardMsg = "Box standard";
            public const string DelimParanthesis = "DelimParanthesis";
            public const string DelimSpace = "DelimSpace";
            /// <summary>
            /// The separator between values of an INSERT begun with QueryForUserDefActColProf1. It
            /// closes one quoted value, adds the comma and opens the next, so every value, numbers
            /// included, is written as a quoted literal.
            /// </summary>
            public const string UserDefActColProf2 = "','";
            /// <summary>
            /// Names six columns, in this order: ScreenName, ColumnName, ProfileName, ColPriority,
            /// DefaultProfile, Width. Joined as prefix + a + UserDefActColProf2 + b and so on to f,
            /// then UserDefActColProf3, six values give VALUES ('a','b','c','d','e','f'). Any other
            /// count of values does not match the column list.
            /// </summary>
            public const string QueryForUserDefActColProf1 = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            public const string UserDefActColProf3 = "')";
            public const string ColumnsProfileSuccess = "Columns profile success";
            /// <summary>
            /// Together with QueryDeleteDuplicateProfOuter it forms DELETE FROM ColumnProfile WHERE
            /// ProfileName = 'P'. That removes the profile's rows for every screen, since
            /// ScreenName is not in the condition.
            /// </summary>
            public const string QueryDeleteDuplicateProf = "DELETE FROM ColumnProfile WHERE ProfileName = '";
            public const string QueryDeleteDuplicateProfOuter = "'";
            public const string QueryForUserDefActColProfInsert = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            /// <summary>
            /// The same text as the VQ and AC default-profile queries, so the high low screen gets
            /// the same rows: the default profiles of all screens.
            /// </summary>
            public const string QueryFetchDefaultProfileForHLColumns = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            public const string QueryFetchDefaultProfileForHL = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            /// <summary>
            /// The same prefix as QueryFetchOtherProfileForAC, finished the same way with
            /// OrderByScripCodeName.
            /// </summary>
            public const string QueryFetchOtherProfileForHL = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
            public const string QueryDeleteDuplicateProfHL = "DELETE FROM ColumnProfile WHERE ProfileName = '";
            public const string DefaultFontTheme = "DefaultFontTheme";
            /// <summary>
            /// The only int among these values. Unlike the DefaultFont texts beside it it is a
            /// number, not a key, so code reading it gets 1 directly.
            /// </summary>
            public const int DefaultFontSize = 1;
            public const string DefaultFontWeight = "DefaultFontWeight";
            public const string DefaultFontStyle = "DefaultFontStyle";
            /// <summary>
            /// Despite its name, this constant holds the text DataGridLevel2, so code using it gets
            /// that text and not the word AlertCatcher.
            /// </summary>
            public const string AlertCatcher = "DataGridLevel2";
            public const string FontFamily = "FontFamily";
            public const string FontSize = "FontSize";
            public const string FontWeight = "FontWeight";
            public const string FontStyle = "FontStyle";
            public const string NEW_LARGE_VOLUME = "NEW_LARGE_VOLUME";
            public const string NEW_LARGE_VALUE_DENOTED_BY_LV = "NEW large value denote d BY LV";
            public const string NEW_QUANTITY_DENOTED_BY_LQ = "NEW quantity denote d BY LQ";
            public const string NEW_LARGE_VALUE_AND_QUATITY_DENOTED_BY_LQ_LV = "NEW large value AND qu at it y denote d BY LQ LV";
            /// <summary>
            /// A composite format with two decimal places: 7 gives 7.00 and 3.1 gives 3.10.
            /// </summary>
            public const string Decimal_Two_Precision = "{0:0.00}";
            /// <summary>
            /// The same pattern as Decimal_Two_Precision, so it also prints two decimal places:
            /// 1.23456 gives 1.23.
            /// </summary>
            public const string Decimal_Four_Precision = "{0:0.00}";
            public const string neutralChgColor = "neutralChgColor";
            public const string positiveChgColor = "positiveChgColor";
            /// <summary>
            /// A single slash. When concatenated as plain text it stays a slash, unlike the /
            /// inside a date format, which follows the culture's separator.
            /// </summary>
            public const string ForwardSlash = "/";
            public const string HLMultiRow_TimeBandFormat = "HH:mm:ss";
            /// <summary>
            /// Two slots, filled in argument order: string.Format(HLMultiRow_PositivePerChg, 2.5,
            /// 10) gives HL multi row positive per chg 2.5 10.
            /// </summary>
            public const string HLMultiRow_PositivePerChg = "HL multi row positive per chg {0} {1}";
            public const string NTSellColor = "NTSellColor";
            public const string HL_PerChgStr = "HL per chg {0}";
            public const string NTAlertColor = "NT alert color";
            public const string VolumeQtyInternalTimestampFormat = "HH:mm:ss";
            public const string HighLowValQty_TimeBandChPositive = "High low val qty time band ch positive {0}";
            /// <summary>
            /// Two slots, like HLMultiRow_PositivePerChg. HighLowValQty_TimeBandChPositive above
            /// has only one slot, so a second argument passed to it is ignored.
            /// </summary>
            public const string HighLow_TimeBandCh = "High low time band ch {0} {1}";
            public const string bandColor_One = "bandColor_One";
            public const string bandColorPositiveTwo = "Band color positive two";
            public const string bandColor_Three = "bandColor_Three";
            public const string bandColor_Four = "bandColor_Four";
            public const string NEW_ALL_TIME_HIGH_DENOTED_BY_H = "NEW ALL TIME HIGH denote d BY H";
            public const string NEW_ALL_TIME_LOW_DENOTED_BY_L = "NEW ALL TIME LOW denote d BY L";
            public const string NEW_52W_LOW = "New 52 W low";
            public const string NEW_ALL_TIME_LOW = "New all time low";
            public const string NEW_52W_HIGH = "New 52 W high";
            public const string NEW_ALL_TIME_HIGH = "New all time high";
            public const string At_All_Time_Low = "At all time low";
            public const string At_All_Time_High = "At all time high";
            public const string SellColor = "SellColor";
            public const string Fifty_Two_High = "Fifty_Two_High";
            public const string Fifty_Two_Low = "Fifty_Two_Low";
            public const string HLMultiRow_DayVolume = "HL multi row day volume {0}";
            public const string NTAutoScrollOff = "NT auto scroll off";
            public const string EmptyDetailButtonClick = "Empty detail button click";
            // AddEditDealerTraderRegistrationVM
            public const string Plus91 = "Plus91";
            public const string EnterFullName = "Enter full name";
            public const string EmptyFullName = "Empty full name";
            public const string PleaseEnterBranchName = "Please enter branch name";
            public const string EmptyBranchName = "Empty branch name";
            public const string EnterShortName = "Enter short name";
            public const string EmptyShortName = "Empty short name";
            public const string EmptyDealername = "Empty dealername";
            public const string EnterSebiNo = "Enter sebi no";
            public const string EmptySebiNo = "Empty sebi no";
            public const string EnterEmailId = "Enter email id";
            public const string EmptyEmailId = "Empty email id";
            public const string EnterPrimaryMobileNumber = "Enter primary mobile number";
            public const string EmptyPrimaryMobileNumber = "Empty primary mobile number";
            public const string InstAdminBranchNotRequired = "Inst admin branch not required";
            public const string BranchNotRequired = "Branch not required";
            public const string BranchNotRequiredLog = "Branch not required log";
            public const string BranchName = "BranchName";
            public const string InvalidBranchNameMessage = "Invalid branch name";
            public const string InvalidBranchNameLog = "Invalid branch name log";
            public const string Branch = "Branch";
            public const string InvalidBranchMessage = "Invalid branch";
            public const string InvalidBranchLog = "Invalid branch log";
            public const string InvalidEmailId = "Invalid email id";
            public const string Invalidmail = "Invalid mail";
            public const string InvalidPrimaryMobileNumber = "Invalid primary mobile number";
            public const string InvalidPrimaryEmailid = "Invalid primary emailid";
            public const string Invalidcode = "Invalid code";
            public const string InvalidSecondaryMobileNumber = "Invalid secondary mobile number";
            public const string Invalidsecondarymail = "Invalid secondary mail";
            public const string InvalidFullName = "Invalid full name";
            public const string InvalidFull = "Invalid full";
            public const string InvalidBranchName = "Invalid branch name";
            public const string InvalidBranch = "Invalid branch";
            public const string InvalidDealername = "Invalid dealername";
            public const string InvalidDealer = "Invalid dealer";
            public const string SpacesNotAllowedinshortname = "Spaces not allowed in short name";
            public const string Space = " ";
            public const string InvalidShortname = "Invalid short name";
            public const string IPText = "IP";
            public const string IPErrorMessage = "IP error";
            /// <summary>
            /// The same text as IPErrorMessage, so the two cannot be told apart by value.
            /// </summary>
            public const string IPError = "IP error";
            public const string DealerAlreadyExists = "Dealer already exists";
            public const string Dealer = "Dealer";
            public const string TraderAlreadyExists = "Trader already exists";
            public const string Trader = "Trader";
            public const string ShouldBeZeroOrGreater = "Should be zero or greater";
            public const string ReceivedCaps = "ReceivedCaps";
            public const string AlreadyExists = "Already exists";
            public const string PleaseChangeTheDealerTraderId = "Please change the dealer trader id";
            public const string InstitutionIDLabel = "InstitutionIDLabel";
            public const string NameLabel = "NameLabel";
            public const string DealerName = "DealerName";
            public const string ShortNameLabel = "ShortNameLabel";
            public const string BranchIdLabel = "BranchIdLabel";
            public const string ReferenceName = "ReferenceName";
            public const string TraderNameLabel = "TraderNameLabel";
            public const string SebiNoLabel = "SebiNoLabel";
            // DealerCloneMappingVM
            public const string addUserpopup_Suspended = "add user popup suspended";
            public const string headerCMapping_Hyphen = "Header C mapping hyphen";
            public const string cloneTradesWindow_selectClonesError2 = "Clone trades window select clones error 2";
            public const string MessageBox_Information = "Box information";
            public const string cloneTradesWindow_selectClonesError = "Clone trades window select clones error";
            public const string cloneTradesWindow_selectClonesInformation = "Clone trades window select clones information";
            public const string headerCMapping_Comma = "Header C mapping comma";
            public const string cloneTradesWindow_successMessage = "Clone trades window success";
            public const string DailogBox_Confirmation = "Dailog box confirmation";
            public const string cloneTradesWindow_OwnerCaption = "Clone trades window owner";
            // InstitutionSplitInstructionViewModel
            public const string LTPLabel = "LTP label {0}";
            public const string LTPLabelZero = "LTPLabelZero";
            public const string LTPLabelLow = "LTPLabelLow";
            public const string LTPLabelHigh = "LTPLabelHigh";
            public const string IdentifierNSE = "IdentifierNSE";
            public const string EmptyString = "";
            public const string Visible = "Visible";
            public const string Collapsed = "Collapsed";
            public const string RateinTouchline = "RateinTouchline";
            public const string BuyQtyinTouchline = "BuyQtyinTouchline";
            public const string SellQtyinTouchline = "SellQtyinTouchline";
            public const string UpdateSplitInstruction = "Update split instruction";
            public const string CreateSplitInstruction = "Create split instruction";
            public const string CopySplitInstruction = "Copy split instruction";
            public const string SplitFullyTradedError = "Split fully traded error";
            // InstructionReportViewModel
            public const string RefreshWithoutGrouping = "RefreshWithoutGrouping";
            /// <summary>
            /// ColumnName, CPColumnName, ColumnName_UserDB and ScripCodeName all hold ColumnName,
            /// and width and ScripCodeName_UserDB hold Width. These match the ColumnName and Width
            /// columns named in the ColumnProfile INSERT statements here.
            /// </summary>
            public const string ColumnName = "ColumnName";
            public const string width = "Width";
            public const string CPColumnName = "ColumnName";
            /// <summary>
            /// The digit as text: it equals 0.ToString() but is not the number 0, so comparing it
            /// with an int needs a conversion first.
            /// </summary>
            public const string ZERO = "0";
            public const string InstructionReportViewName = "Instruction report view name";
            public const string RSplit = "R split";
            public const string RSplitCount = "R split count";
            /// <summary>
            /// Short status texts. C# == compares strings exactly and case-sensitively, so a value
            /// arriving as pending does not equal Pending.
            /// </summary>
            public const string Accept = "Accept";
            public const string WkpPnd = "WkpPnd";
            public const string WkpAck = "WkpAck";
            public const string RejPnd = "RejPnd";
            public const string Pending = "Pending";
            public const string Column = "Column";
            public const string Information = "Information";
            public const string GroupingApplied = "Grouping applied";
            public const string TheGridHasNoAnyDataPleaseDoReload = "The grid has no any data please do reload";
            public const string Exportfilename = "Exportfilename";
            public const string ExportTabText = "Export tab";
            /// <summary>
            /// One tab character from the escape \t, not a backslash followed by t. A line a\tb,
            /// joined on it, splits back into two fields.
            /// </summary>
            public const string Tab = "\t";
            public const string ExportSuccessful = "Export successful";
            public const string ExceptionMsg = "Exception";
            public const string SelectDefaultProfile = "Select default profile";
            public const string ColumnProfilingName = "ColumnProfilingName";
            public const string ColumnProfilingExist = "Column profiling exist";
            public const string DefaultColumnOrder = "DefaultColumnOrder";
            public const string ThereIsNoDefaultProfile = "There is no default profile";
            public const string Visibility = "Visibility";
            public const string CloseParen = "CloseParen";
            public const string BidParen = "BidParen";
            /// <summary>
            /// The separator for the INSERT begun by InserInColProfile and closed by QueryBreck.
            /// These are the same pieces as QueryForUserDefActColProf1, UserDefActColProf2 and
            /// UserDefActColProf3, with the same six-value rule.
            /// </summary>
            public const string queryValue = "','";
            public const string InserInColProfile = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            public const string QueryBreck = "')";
            public const string AddedSuccessfully = "Added successfully";
            /// <summary>
            /// Completed with a profile name and a closing quote, such as
            /// QueryDeleteDuplicateProfOuter, it deletes that profile's rows for every screen.
            /// </summary>
            public const string SQLDeletecolumnprofile = "DELETE FROM ColumnProfile WHERE ProfileName = '";
            public const string InserValueColProfile = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            /// <summary>
            /// The same default-profile query as QueryFetchDefaultProfileForAC. SQLCPCOLPROFILE
            /// plus a name plus SQLOrder gives the same named-profile query as the AC pieces.
            /// </summary>
            public const string Select_ColProfilevalue = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            public const string SelDefultColProfilevalue = "Sel de fu lt col profile value";
            public const string SQLOrder = "' ORDER BY ColPriority";
            public const string SQLCPCOLPROFILE = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
            // MainWindowVM
            public const string ThreadNameRoleAdminMktWatch = "Thread name role admin mkt watch";
            public const string TradeRequestCurrencySubsciptionDisplay = "Trade request currency sub scipt i on display";
            public const string TradeRequestPriceUpdate = "Trade request price update";
            public const string Log1FolderName = "Log1FolderName";
            /// <summary>
            /// A date only, day first. The / follows the current culture's separator unless an
            /// invariant culture is passed. Parsing month-first text with this format either fails
            /// or swaps the day and the month.
            /// </summary>
            public const string DateFormat = "dd/MM/yyyy";
            public const string LogFolder = "LogFolder";
            public const string DayFolderFormat = "DayFolderFormat";
            public const string fileNotExist = "File not exist";
            public const string fileNotExistCaption = "File not exist";
            public const string fileWrittenSuccessfull = "File written successfull";
            public const string fileWrittenSuccessfullCaption = "File written successfull";
            /// <summary>
            /// The same text as strTimeFormat and HLMultiRow_TimeBandFormat. Each const is
            /// separate, so changing one leaves the others as they are.
            /// </summary>
            public const string TimeFormat = "HH:mm:ss";
            // SplitPriceBulkChangeVM
            public const string ScripDifferent = "Scrip different";
            public const string Alert = "Alert";
            public const string Auth = "Auth";
            public const string FirstMod = "FirstMod";
            public const string SellPriceQtyTxt = "Sell price qty";
            public const string LogicalBulkException = "Logical bulk exception";
            public const string EnterPriceError = "Enter price error";
            public const string InputStructureError = "Input structure error";
            public const string NotEnabledForModify = "Not enabled for modify";
            public const string SellPriceQtyException = "Sell price qty exception";
            public const string NothingToModify = "Nothing to modify";
            public const string NoOfRecordsModifed = "No of records modifed";
            public const string FENotEnabledForModify = "FE not enabled for modify";
            public const string ErrorAuthModify = "Error auth modify";
            public const string Aud = "Aud";
            public const string ErrorCancelModify = "Error cancel modify";
            public const string ErrorFirstModify = "Error first modify";
            public const string ErrorRejectModify = "Error reject modify";
            public const string ErrorAcceptedModify = "Error accepted modify";
            // MarketWatchVM
            public const string GlobalIndices = "GlobalIndices";
            public const string ZalvitroAuction = "ZalvitroAuction";
            public const string ZalvitroNonCs = "ZalvitroNonCs";
            public const string ZalvitroNonCsA = "Zalvitro non cs A";
            // TradeTickerVM
            public const string White = "White";
            public const string NO_DATA = "NO_DATA";
            // OrderEntryVM
            public const string MasterBowCTCLT = "MasterBowCTCLT";
            public const string OrderEntryPMSAccKey = "OrderEntryPMSAccKey";
            public const string OrderEntryUserSection = "OrderEntryUserSection";
            public const string ConfigValueYES = "ConfigValueYES";
            public const string SegmentDerivative = "SegmentDerivative";
            public const string SegmentCurrency = "SegmentCurrency";
            /// <summary>
            /// Five slots, {0} to {4}: string.Format needs at least five arguments or it throws
            /// FormatException. Extra arguments are ignored.
            /// </summary>
            public const string DeactClientMsg = "Deact client {0} {1} {2} {3} {4}";
            public const string clientlastname = "clientlastname";
            /// <summary>
            /// Two slots joined by underscores: string.Format(clientfirstname, 12, 3) gives
            /// Clientfirstname_12_3.
            /// </summary>
            public const string clientfirstname = "Clientfirstname_{0}_{1}";
            public const string MasterCTOWN = "MasterCTOWN";
            public const string LogErrorSource = "Log error source";
            /// <summary>
            /// One slot each, for ValueFormat7 and ValueFormat2, with no number format of their
            /// own, so a double prints in its default form: 2.5 gives Value format 7 2.5.
            /// </summary>
            public const string ValueFormat7 = "Value format 7 {0}";
            public const string ValueFormat2 = "Value format 2 {0}";
            // _
            public const string _MarketStrResViewMarketAll = "Market res view market all";
            public const string _MarketStrResViewMarketComplex = "Market res view market complex";
        }
        /// <summary>
        /// Static, with Default nested inside, so the one value is read as
        /// Properties.Settings.Default.TLEXT. Being const, it cannot change while the program runs.
        /// </summary>
        public static class Settings
        {
            public static class Default
            {
                public const string TLEXT = "TLEXT";
            }
        }
    }
}

namespace CommonFrontEnd
{
    /// <summary>
    /// The resource texts under the name that most view models use.
    /// </summary>
    public class Resources : Properties.Resources
    {
    }
}
