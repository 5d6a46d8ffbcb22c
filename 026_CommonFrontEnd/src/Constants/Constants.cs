/*
 * Gathers the front end's shared constants into one class. Flat groups of strings sit under
 * headings naming their users, and nested static classes hold order field names, instruction
 * statuses, single-letter flags, SQL text pieces for the ColumnProfile table, messages and segment
 * numbers. No member keeps state or runs code: each is a compile-time const, so C# copies its
 * value into calling code, and a changed value reaches other assemblies only when they are
 * rebuilt. Two empty subclasses, in CommonFrontEnd.Common and CommonFrontEnd.Global, derive from
 * this class. Code in those namespaces therefore reaches every constant and nested class here
 * through its own name Constants.
 */
namespace CommonFrontEnd
{
    /// <summary>
    /// The front end's shared constants, grouped by the file that first uses them.
    /// </summary>
    public class Constants
    {
        // Validations
        public const string STRING_BUY = "BUY";
        public const string STRING_SELL = "SELL";
        public const string NEW = "NEW";
        public const string MODIFY = "MODIFY";
        public const string CANCEL = "CANCEL";
        public const string BUY_ORDER_SLICING_SALE = "BUY order slicing SALE";
        // AddOrder
        public const string AmendOrder = "AmendOrder";
        public const string ModOrderId = "ModOrderId";
        public const string MaximumOrderTosend = "Maximum order to send";
        public const string Auto = "Auto";
        public const string TESTONE_CONST = "TESTONE_CONST";
        public const string TimingFormat = "TimingFormat";
        public const string NOR = "NOR";
        public const string NORMAL = "NORMAL";
        public const string SCRIPID = "SCRIPID";
        public const string BowARSReject = "BowARSReject";
        public const string MTL = "MTL";
        public const string ForMarket = "ForMarket";
        /// <summary>
        /// StringFormatPrecision and PRECISION_2_STRING_FORMAT hold the same pattern: two decimals,
        /// with at least one integer digit. So 3 gives 3.00, 7.5 gives 7.50 and 0.456 rounds to
        /// 0.46, and the decimal separator follows the current culture.
        /// </summary>
        public const string StringFormatPrecision = "{0:0.00}";
        public const string ModOrderAction = "ModOrderAction";
        public const string STRAt = "At";
        public const string ClientOrderId = "Client order id";
        public const string OrderStatusSent = "Order status sent";
        public const string FormBOWTerminal = "Form BOW terminal";
        public const string STRQty = "Qty";
        public const string BuyOrder = "BuyOrder";
        public const string OrderStatusBUY = "OrderStatusBUY";
        public const string SellOrder = "SellOrder";
        public const string OrderStatusSELL = "OrderStatusSELL";
        public const string BuyModification = "BuyModification";
        /// <summary>
        /// OrderDictKeyFormat needs two arguments and places them, separated by a space, after its
        /// fixed prefix. Inputs A and B give Order dict key format A B, and swapping them gives a
        /// different key.
        /// </summary>
        public const string OrderDictKeyFormat = "Order dict key format {0} {1}";
        /// <summary>
        /// Success is typed short, not int. Comparing it with an int widens it without a cast, but
        /// storing an int result in a variable of its type needs an explicit cast.
        /// </summary>
        public const short Success = 0;
        public const string STR_OCO_OrderExistInBook = "OCO order exist in book";
        public const string STR_OrderExistInBook = "Order exist in book";
        public const string SellModification = "SellModification";
        public const string OrderExistMessage = "Order exist";
        public const string Warning = "Warning";
        public const string MTL_PROT_LMT = "MTL_PROT_LMT";
        public const string MO = "MO";
        public const string STR_SLO_OrderExistInBook = "SLO order exist in book";
        public const string STR_CtclParkOrderInMemory = "Ctcl park order in memory";
        /// <summary>
        /// YES holds mixed-case text, so it matches neither YESNO_YES in CommonConstants nor an
        /// upper-case YES.
        /// </summary>
        public const string YES = "Yes";
        /// <summary>
        /// UNDERSCORE, Underscore and CONST_UNDERSCORE are three separate constants that all hold
        /// one underscore.
        /// </summary>
        public const string UNDERSCORE = "_";
        public const string StopLimitOrd = "Stop limit ord";
        // IOCCancelOrderUMS
        public const string MESSAGE_IOC_CANCEL = "IOC cancel";
        public const string ZEROFILLEDSTATUS = "Zero filled status";
        public const string IOCACTIONCOMPLETE = "IOCACTIONCOMPLETE";
        public const string ORDERCONFIRM = "Order confirm";
        public const string MSGBOX_OK = "Box OK";
        /// <summary>
        /// MESSAGE_IOC_ORDER, MESSAGE_EXIT_ORDER, MESSAGE_CANCEL_ORDER and
        /// MESSAGE_IOC_ORDER_NOT_FILLED each have placeholders {0} to {3}. string.Format throws
        /// FormatException when given fewer than four arguments and ignores any extra ones.
        /// </summary>
        public const string MESSAGE_IOC_ORDER = "Ioc order {0} {1} {2} {3}";
        public const string MESSAGE_IOC_FILLED_QTY = "IOC filled QTY";
        public const string MESSAGE_IOC_PARTIAL = "IOC partial";
        /// <summary>
        /// ORDER_KEY takes two arguments joined by a space after its prefix, so the argument order
        /// decides the resulting key.
        /// </summary>
        public const string ORDER_KEY = "Order key {0} {1}";
        public const string SegmentIndex_Equity = "SegmentIndex_Equity";
        public const string MESSAGE_IOC = "IOC";
        public const string MESSAGE_EXIT_ORDER = "Exit order {0} {1} {2} {3}";
        public const string MESSAGE_CANCEL_ORDER = "Cancel order {0} {1} {2} {3}";
        public const string MESSAGE_IOC_ORDER_NOT_FILLED = "IOC order NOT filled {0} {1} {2} {3}";
        // RRMOrder
        public const string INVALID_ORDER_REQUEST = "Invalid order request";
        public const string REJECT = "REJECT";
        public const string StopLossOE = "StopLossOE";
        public const string RRM_IN = "Rrm in";
        public const string RRM_EMPTY_ORDERMST = "RRM empty order mst";
        public const string INVALID_REQUEST = "Invalid request";
        /// <summary>
        /// ORDER_CANCEL_REJECTED needs two arguments for its placeholders; fewer makes
        /// string.Format throw.
        /// </summary>
        public const string ORDER_CANCEL_REJECTED = "Order cancel rejected {0} {1}";
        public const string Normal_OE = "Normal_OE";
        public const string Pending_OE = "Pending_OE";
        // SLTrigger
        public const string SLM_ONLY = "SLM_ONLY";
        public const string G_T_D = "G_T_D";
        // MasterSharedMemory
        public const string CHAR_SINGLE_COMMA = ",";
        /// <summary>
        /// Passed to DateTime.ToString, this gives day, month and four-digit year as eight digits
        /// with no separators and no time. YYYYMMDDHHMMSS further down holds the same pattern.
        /// </summary>
        public const string CONST_FILE_NAME_FORMAT = "ddMMyyyy";
        public const string CHAR_DASH = "-";
        public const string CONST_SEGMENT_EQ = "CONST_SEGMENT_EQ";
        public const string CONST_SEGMENT_CUR = "CONST_SEGMENT_CUR";
        public const string CONST_SEGMENT_COM = "CONST_SEGMENT_COM";
        public const string C_8SPACES = "C_8SPACES";
        public const string FUTURESCRIP = "FUTURESCRIP";
        // MemoryManager
        public const string QUESTION_MARK = "QUESTION_MARK";
        /// <summary>
        /// ONE and C_ZERO are digit strings, so comparing them with a number needs parsing or
        /// converting the number to text.
        /// </summary>
        public const string ONE = "1";
        public const string LIMIT = "LIMIT";
        public const string AWAITING_INSTUTION_1 = "Awaiting inst uti on 1";
        public const string APOSTROPHE_CHAR = "'";
        public const string NSE_ID_B = "NSE_ID_B";
        public const string ACCEPT = "ACCEPT";
        public const string ACCEPTED_AND_RESTING = "ACCEPTED_AND_RESTING";
        public const string RESTING = "RESTING";
        public const string INSTITUTIONDIRECTORYNAME = "INSTITUTIONDIRECTORYNAME";
        public const string COMMA = ",";
        /// <summary>
        /// This repeats the 24-hour pattern with seconds, so a time of nine hours, five minutes and
        /// three seconds gives 09:05:03.
        /// </summary>
        public const string C_TIME_FORMAT_24HOURS_WITH_SEC = "HH:mm:ss";
        public const string C_ZERO = "0";
        public const string Logfile = "Logfile";
        public const string WS_Log_FilePath = "WS log file path";
        // NetPositionMemory
        public const string PRECISION_2_STRING_FORMAT = "{0:0.00}";
        public const string NPC = "NPC";
        public const string CHECKER_ROLE = "checker_role";
        /// <summary>
        /// STRING_INT takes one argument and inserts its default ToString after the prefix, so 42
        /// gives INT 42.
        /// </summary>
        public const string STRING_INT = "INT {0}";
        /// <summary>
        /// This pattern always gives four decimals, so 2.5 gives 2.5000 and 1.23456 rounds to
        /// 1.2346. StrikeFourDecimal under MarketWatchVM holds the same pattern.
        /// </summary>
        public const string PRECISION_4_STRING_FORMAT = "{0:0.0000}";
        public const string SELLER_ROLE = "seller_role";
        public const string TRADER_ROLE = "trader";
        public const string DISPLAY_SPLIT_CHARACTER = "DISPLAY_SPLIT_CHARACTER";
        /// <summary>
        /// MODULE_ID_112 is an int whose name carries its own value.
        /// </summary>
        public const int MODULE_ID_112 = 112;
        // AdmDealerPasswordResetVM
        public const string VisibilityVisible = "Visible";
        public const string VisibilityHidden = "Hidden";
        public const string StartingWidthInPixels = "Starting width in pixels";
        /// <summary>
        /// The pattern is anchored at both ends with a star, so it matches only strings made wholly
        /// of ASCII letters, and the empty string too. abc matches, while ab1, a b and accented
        /// letters do not.
        /// </summary>
        public const string NonAlpha = "^[a-zA-Z]*$";
        public const string ERRMSG009 = "Errmsg 009";
        public const string StartingHeightInPixels = "Starting height in pixels";
        public const string StartingLeftPoositionOnScreeInPixels = "Starting left poosition on scree in pixels";
        public const string ModifyDefaultPasswordTouridMsg = "Modify default password to urid";
        public const string DefaultPasswordChangeScreen = "Default password change screen";
        public const string StartingTopPoositionOnScreeInPixels = "Starting top poosition on scree in pixels";
        public const string ERRMSG014 = "Errmsg 014";
        public const string ERRMSG015 = "Errmsg 015";
        public const string ValidCharString = "ValidCharString";
        public const string ERRMSGIllegalCharInOldPassword = "Errmsg illegal char in old password";
        public const string ERRMSGIllegalCharInNewPassword = "Errmsg illegal char in new password";
        /// <summary>
        /// The pattern accepts ASCII letters, digits and spaces from start to end, and it also
        /// matches an empty string, so it sets no length. pass 12 matches; pass_12 does not.
        /// </summary>
        public const string PasswordReSearchPattern = "^[a-zA-Z0-9 ]*$";
        public const string PropPanelDefaultPwdVisibility = "PanelDefaultPwdVisibility";
        public const string Err_PasswordLengthLessThan8 = "Err password length less than8";
        public const string PropPanelNewPwdVisibility = "PanelNewPwdVisibility";
        public const string PropPanelConfirmPwdVisibility = "PanelConfirmPwdVisibility";
        /// <summary>
        /// Several Prop constants hold text that differs from their names, such as PropDefaultPWD
        /// giving DefaultPwd and PropTopPositionT giving TopPosition. A search by the value finds
        /// where that text is used.
        /// </summary>
        public const string PropDefaultPWD = "DefaultPwd";
        public const string PropLeftPosition = "LeftPosition";
        public const string PropTopPositionT = "TopPosition";
        public const string PropChangePasswordEnabled = "ChangePasswordEnabled";
        public const string PropApplyBtnEnabled = "ApplyBtnEnabled";
        public const string PropCancelBtnEnabled = "CancelBtnEnabled";
        public const string PropWidth = "Width";
        public const string Proptxt = "txtReply";
        public const string PropHeight = "Height";
        public const string PropDealerId = "DealerId";
        public const string PropTraderId = "TraderId";
        public const string PropConfirmPW = "ConfirmPassword";
        public const string BtnChangeDefaultPasswordEnabled = "btnChangeDefaultPasswordEnabled";
        // AuctionBatchVM
        public const string AUCTIONBATCHNTP = "Auction bat chn tp";
        /// <summary>
        /// ErrorTitle and ErrorMessageTitle in the INSTSettingsVM group hold identical text as
        /// separate constants.
        /// </summary>
        public const string ErrorTitle = "Error title";
        public const string NULLSTRING = "";
        public const string ContinueQuestion = "ContinueQuestion";
        /// <summary>
        /// btnDeselectAll and btnDeselectAllText hold identical text, as do btnSelectAll and
        /// btnSelectAllText, yet each is its own constant.
        /// </summary>
        public const string btnDeselectAll = "Btn deselect all";
        public const string BatchSuccessReplyText = "Batch success reply";
        public const string AuctionBatchFailedReplyText = "Auction batch failed reply";
        public const string ContinueChange = "ContinueChange";
        public const string BatchModSuccessReplyText = "Batch mod success reply";
        public const string batchSelectedItemNull = "Batch selected item null";
        public const string ModValidationFailed = "Mod validation failed";
        public const string NoneSelected = "None selected";
        public const string ManySelected = "Many selected";
        public const string NoOrders = "No orders";
        public const string btnSelectAll = "Btn select all";
        public const string AuctionErrorBatch = "Auction error batch";
        public const string AuctionBatchTitleCaption = "Auction batch title";
        public const string AuctionDGRemoveQuery = "Auction DG remove query";
        public const string AuctionBatchFatOrder = "Auction batch fat order";
        public const string AuctionBatchDeleted = "Auction batch deleted";
        public const string FEPleaseSelect = "FE please select";
        public const string FEEmptyBatchOrders = "FE empty batch orders";
        public const string AssignBatchString = "AssignBatchString";
        public const string OrderSaveSuccess = "Order save success";
        public const string FENoOrders = "FE no orders";
        public const string btnDeselectAllText = "Btn deselect all";
        public const string btnSelectAllText = "Btn select all";
        public const string MessageExtension = "Extension";
        public const string BatchOrderlogMsg2 = "Batch order log msg2";
        public const string BatchOrderlogMsg4 = "Batch order log msg4";
        public const string BatchOrderlogMsg3 = "Batch order log msg3";
        public const string AUCTIONBATCHLOADNTP = "Auctionbatch lo adn tp";
        public const string AssignBatchEquity = "AssignBatchEquity";
        public const string BatchLoadCurrencySegment = "Batch load currency segment";
        public const string Nofileload = "No file load";
        public const string FOMktProtDefault = "FO mkt prot default";
        public const string Batch_Order = "Batch_Order";
        public const string BatchFailedReplyText = "Batch failed reply";
        public const string firstAdd = "First add";
        // AuctionDetVM
        public const string NOT_FOUND = "Not found";
        // AddEditDealerTraderRegistrationVM
        public const string ChiefDealer = "ChiefDealer";
        public const string Dealer = "Dealer";
        public const string Trader = "Trader";
        public const string Add = "Add";
        public const string Modify = "Modify";
        // InstitutionInstructionListAcknowledgeViewModel
        public const string FlagM = "FlagM";
        public const string FlagD = "FlagD";
        public const string ReplyMessage = "Reply";
        public const string LogErrorPath = "Log error path";
        public const string FlagA = "FlagA";
        public const string Underscore = "_";
        public const string AllInstructions = "AllInstructions";
        public const string Accepted = "Accepted";
        public const string Rejected = "Rejected";
        public const string Revised = "Revised";
        public const string InstructionAcknowledgement = "InstructionAcknowledgement";
        public const string FlagN = "FlagN";
        /// <summary>
        /// Space and BlankSpace both hold one ordinary space.
        /// </summary>
        public const string Space = " ";
        public const string Enable = "Enable";
        public const string SaveTextLog = "Save log";
        /// <summary>
        /// Seperator and delimiter both hold a pipe, as does Pipe in CommonConstants. As a regular
        /// expression a bare pipe means alternation, while string.Split treats it literally.
        /// </summary>
        public const string Seperator = "|";
        public const string DefaultProfileDefine = "DefaultProfileDefine";
        /// <summary>
        /// True here, TrueString further down and CommonConstants.True all equal the text
        /// bool.ToString returns for true.
        /// </summary>
        public const string True = "True";
        public const string SoundAlertAcknowldgScreen = "SoundAlertAcknowldgScreen";
        public const string SoundAlert = "SoundAlert";
        public const string Disable = "Disable";
        public const string MicrosoftDefaultProfile = "MicrosoftDefaultProfile";
        public const string Default = "Default";
        public const string DefaultAlert = "Default alert";
        public const string Exports = "Exports";
        public const string ExportFileExtension = "ExportFileExtension";
        public const string ExportFiles = "ExportFiles";
        public const string AcknowledgementExportHeader = "AcknowledgementExportHeader";
        // InstitutionParentSplitInstructionViewModel
        public const string delimiter = "|";
        public const string AR_FilePath = "AR file path";
        public const string AR_FilePath_Create = "AR file path create";
        public const string GenericErrorMsg = "Generic error";
        public const string SemiColon = ";";
        public const string AllocationReportLastCalled = "AllocationReportLastCalled";
        public const string T0000 = "T0000";
        public const string Ordinalss_dd_MMM_yy_HH_mm_ss_fff = "Ordinal ss dd MMM yy HH mm ss fff";
        public const string Conditionally_Accepted = "Conditionally_Accepted";
        public const string Type_A = "Type_A";
        public const string StrSMUXProcessed = "StrSMUXProcessed";
        public const string Type_N = "Type_N";
        /// <summary>
        /// CINST4PM takes one argument, inserted with its default ToString after the prefix.
        /// </summary>
        public const string CINST4PM = "C inst 4 PM {0}";
        public const string AROrderID = "AROrderID";
        public const string AR_NoOrderMessage = "AR no order";
        public const string successMessage = "Success";
        public const string FileOpenMessage = "File open";
        public const string FileAccessError = "File access error";
        public const string AR_ArPath_EmptyMessage = "AR ar path empty";
        public const string StrAccepted = "StrAccepted";
        public const string StrRetracted = "StrRetracted";
        public const string StrOpen = "StrOpen";
        public const string StrPartialFilled = "StrPartialFilled";
        public const string MM = "MM";
        public const string DD = "DD";
        /// <summary>
        /// YearMonthDate takes three arguments, inserted in the order given and separated by
        /// spaces, so the caller's argument order alone decides where each part appears.
        /// </summary>
        public const string YearMonthDate = "Year month date {0} {1} {2}";
        public const string YY = "YY";
        public const string AllocationReportSeq = "AllocationReportSeq";
        public const string str4PM = "str4PM";
        /// <summary>
        /// The escape makes this one backslash character.
        /// </summary>
        public const string BackSlash = "\\";
        public const string Underscore0000 = "Underscore0000";
        /// <summary>
        /// Passed to DateTime.ToString, this gives only day, month and four-digit year as eight
        /// digits, with no time part, the same as CONST_FILE_NAME_FORMAT.
        /// </summary>
        public const string YYYYMMDDHHMMSS = "ddMMyyyy";
        /// <summary>
        /// txtExtension and ViewModels.Txt both hold the extension with its leading dot.
        /// </summary>
        public const string txtExtension = ".txt";
        public const string Type_U = "Type_U";
        public const string ARFTP = "ARFTP";
        public const string nextsenseqnumber = "nextsenseqnumber";
        public const string StrNo = "StrNo";
        public const string FTPIP0 = "FTPIP0";
        public const string FTPIP1 = "FTPIP1";
        public const string FTPIP2 = "FTPIP2";
        public const string StrPort = "StrPort";
        public const string SFTP = "SFTP";
        public const string ParentBatchSettings = "ParentBatchSettings";
        public const string IsParentBatchHeaderWritten = "IsParentBatchHeaderWritten";
        public const string RepeatClientMsg = "Repeat client";
        public const string ARFilterString = "ARFilterString";
        public const string AltSpace = "AltSpace";
        public const string Delete = "Delete";
        public const string BlankSpace = " ";
        public const string Cancel = "Cancel";
        public const string Amend = "Amend";
        public const string Recall = "Recall";
        /// <summary>
        /// PriceFormat takes one argument with no numeric format inside the braces, so the price
        /// appears as its default ToString.
        /// </summary>
        public const string PriceFormat = "Price format {0}";
        // InstitutionSplitInstructionViewModel
        public const string LLC = "LLC";
        public const string AppName = "App name";
        public const string msgNoTraderMapped = "No trader mapped";
        // SplitInstructionViewModel
        public const string TImeStart = "TImeStart";
        public const string EOD = "EOD";
        public const string MESSAGE = "MESSAGE";
        // MainWindowVM
        public const string AD2TR = "AD2TR";
        public const string UpdateTimeinAd2TR = "UpdateTimeinAd2TR";
        public const string UpdateAuctionTradeinAd2TR = "UpdateAuctionTradeinAd2TR";
        public const string FilePathToSaveSensexGraphData = "File path to save sensex graph data";
        public const string HourlyStatistics = "HourlyStatistics";
        public const string TimevalueChecked = "TimevalueChecked";
        public const string TwsFlag = "TwsFlag";
        public const string Payload = "Payload";
        public const string WriteTWSFlag = "WriteTWSFlag";
        public const string UtilityDefault5L = "UtilityDefault5L";
        public const string Default5LChecked = "Default5LChecked";
        public const string UtilityDefault5L_AuctionOfferWindow = "UtilityDefault5L_AuctionOfferWindow";
        public const string Default5LChecked_AuctionOfferWindow = "Default5LChecked_AuctionOfferWindow";
        public const string Default5LChecked_marketpicture = "Default5LChecked_marketpicture";
        public const string Default5LChecked_PendingWindow = "Default5LChecked_PendingWindow";
        public const string UtilityDefault5L_FOE = "UtilityDefault5L_FOE";
        public const string IcebergStrategySelectedIndex = "IcebergStrategySelectedIndex";
        public const string IcebergMaxValue = "IcebergMaxValue";
        public const string IcebergDisclosedQuantityPercentage = "IcebergDisclosedQuantityPercentage";
        public const string IcebergSelectedRetaintionType = "IcebergSelectedRetaintionType";
        public const string IcebergSelectedInputParameter = "IcebergSelectedInputParameter";
        public const string AllIndices = "AllIndices";
        public const string MinIndexCollection = "MinIndexCollection";
        public const string Indexids = "Indexids";
        public const string AllIndicesGridLines = "AllIndicesGridLines";
        public const string GridLinesVisible = "GridLinesVisible";
        public const string IndiceIDPrefix = "IndiceIDPrefix";
        public const string BulletinPointMsg = "Bulletin point";
        public const string BPF_BulletinContent = "BPF_BulletinContent";
        public const string MessageFile = "File";
        public const string WatchFileType = "WatchFileType";
        public const string Settings = "Settings";
        public const string TouchlineHideshowSettingLogoutFlagStatus = "TouchlineHideshowSettingLogoutFlagStatus";
        // BasketOrderEntryVM
        public const string strSell = "SELL";
        public const string strBuy = "BUY";
        public const string strEmpty = "";
        public const string marketProtection = "marketProtection";
        public const string MpCode = "MpCode";
        public const string Percentage = "Percentage";
        public const string LightWarningValidation = "Light warning validation";
        public const string InformationValidation = "Information validation";
        public const string strBskValidate = "BskValidate";
        public const string strQuery = "Query";
        public const string SelectedOption = "Selected option";
        public const string Proprietary = "Proprietary";
        public const string Individual = "Individual";
        public const string Special = "Special";
        public const string Instutional = "Inst uti on al";
        public const string strComma = ",";
        // OddLotOrderEntryVM
        public const string PART_EditableTextBox = "PART editable box";
        public const string cbxClientID = "cbxClientID";
        public const string InstrumentNameFormat = "Instrument name format";
        public const string txtCPCode = "txtCPCode";
        public const string DASH = "-";
        public const string ColorGreen = "ColorGreen";
        public const string ColorBlue = "ColorBlue";
        public const string TrueString = "True";
        public const string FalseString = "False";
        public const string ScripCodeLBlank = "Scrip code L blank";
        public const string AppSection = "AppSection";
        public const string AllowToUpdateClientProfiling = "AllowToUpdateClientProfiling";
        public const string ModifyRemarks = "Modify remarks";
        public const string RegularOrder = "Regular order";
        public const string BuyString = "BuyString";
        public const string SellString = "SellString";
        public const string Day = "Day";
        public const string CpCodeMandatoryValidation = "Cp code mandatory validation";
        public const string Confirmation = "Confirmation";
        public const string OddLotOrderEntry = "Odd lot order entry";
        public const string Alert = "Alert";
        public const string OrderFromGrab = "OrderFromGrab";
        public const string OddLotpriceval = "Odd lot price val";
        public const string strOrderModel = "OrderModel";
        public const string UpKeyValueChange = "Up key value change";
        public const string DownKeyValueChange = "Down key value change";
        public const string GrossLimit = "Gross limit";
        // INSTSettingsVM
        public const string ConnectionModeLeaslineFlag = "Connection mode leasline flag";
        public const string ConnectionModeInternetFlag = "Connection mode internet flag";
        /// <summary>
        /// The pattern has no anchors, so Regex.IsMatch is true for any text holding at least one
        /// digit anywhere: a1 and 1x match, while abc and an empty string do not.
        /// </summary>
        public const string NumberPattern = "[0-9]+";
        public const string ConstInt0 = "Int0";
        public const string StatusSectionName = "StatusSectionName";
        public const string InstConnectionFlag = "InstConnectionFlag";
        public const string SimulationModeFlag = "SimulationModeFlag";
        public const string SimulationInternetModeFlag = "Simulation internet mode flag";
        public const string SimulationLeaslineModeFlag = "Simulation leasline mode flag";
        public const string BoltINIPath = "BoltINIPath";
        public const string ModeSectionName = "ModeSectionName";
        public const string ModeName = "ModeName";
        public const string InstIP1Setting = "InstIP1Setting";
        public const string InstPort1Setting = "InstPort1Setting";
        public const string InstIP2Setting = "InstIP2Setting";
        public const string InstPort2Setting = "InstPort2Setting";
        public const string InstIP3Setting = "InstIP3Setting";
        public const string InstPort3Setting = "InstPort3Setting";
        public const string InstIP4Setting = "InstIP4Setting";
        public const string InstPort4Setting = "InstPort4Setting";
        public const string SaveChangesMsg = "Save changes";
        public const string SettingSaved = "Setting saved";
        public const string InstBCastIP1Setting = "InstBCastIP1Setting";
        public const string InstBCastPort1Setting = "InstBCastPort1Setting";
        public const string ErrorMessageIP = "Error IP";
        public const string ErrorMessageTitle = "Error title";
        public const string ErrorMessagePort = "Error port";
        // SpecialHoldingsVM
        public const string CONST_UNDERSCORE = "_";
        public const string HOLDINGS_PTFOLIO_FNO_CC = "Holdings pt folio FNO CC";
        public const string TILD_SYMBOL = "TILD_SYMBOL";
        /// <summary>
        /// STR_Zero holds the same digit as C_ZERO and STRING_ZERO in CommonConstants, each
        /// declared separately.
        /// </summary>
        public const string STR_Zero = "0";
        public const string NO_RECD_EXISTS = "NO RECD exists";
        // MarketWatchVM
        public const string DELIMITER_STRING_COMMA = "Delimiter comma";
        public const string ValueAsZero = "ValueAsZero";
        public const string SPL_CHAR_SCRIPID_PREFIX = "SPL CHAR scripid prefix";
        public const string BO = "BO";
        public const string FO = "FO";
        public const string NumberFormat = "NumberFormat";
        public const string CDX = "CDX";
        public const string NumberFormatWithNoDecimal = "Number format with no decimal";
        public const string COM = "COM";
        public const string MarketWatchFileExtension = "Market watch file extension";
        public const string comma = ",";
        public const string tryAfterSometimeMessage = "Try after sometime";
        public const string WarningMessage = "Warning";
        public const string SegmentFOBSE = "SegmentFOBSE";
        public const string MFSegmentBOW = "MFSegmentBOW";
        public const string FutureStock = "FutureStock";
        public const string FutureCommodity = "FutureCommodity";
        public const string FutureIndex = "FutureIndex";
        /// <summary>
        /// StrikeOnly takes one argument with no numeric format, unlike StrikeFourDecimal, which
        /// always shows four decimals.
        /// </summary>
        public const string StrikeOnly = "Strike only {0}";
        public const string CurrencySegment = "CurrencySegment";
        public const string OptionCurrency = "OptionCurrency";
        public const string FutureCurrency = "FutureCurrency";
        public const string StrikeFourDecimal = "{0:0.0000}";
        public const string CommoditySegment = "CommoditySegment";
        /// <summary>
        /// MutualFundSegment is an int and shares the value 1 with Segment.ETF, so a comparison by
        /// value alone cannot tell the two apart.
        /// </summary>
        public const int MutualFundSegment = 1;
        public const string _strColumnScreenName = "Column screen name";
        public const string KHideToolbar = "KHideToolbar";
        public const string KYes = "KYes";
        public const string KShowToolbar = "KShowToolbar";
        public const string KNo = "KNo";
        // BackOfficeIdVM
        public const string ALL = "ALL";
        /// <summary>
        /// Several M-prefixed names here and in the DervControlVM group hold text without that
        /// prefix, as MSTRIKEPRICE giving StrikePrice and MISINTYPE giving INSTType. Searching by
        /// the value finds where the text is used.
        /// </summary>
        public const string MBKOFFICEIDLIST = "BkOfficeIdList";
        public const string MVMCLIENTIDSELECTIONCHNGD = "VMClientIdSelectionChngd";
        // DervControlVM
        public const string MDERVSYMSELECTED = "DervSymSelected";
        public const string MISINTYPE = "INSTType";
        public const string MEXPLIST = "EXPList";
        public const string MVMSELECTEDOPTION = "VMselectedOption";
        public const string MVMINSTRUMENTSELECTED = "VMInstrumentSelected";
        public const string OPTIONTYPE = "OptionType";
        public const string MVMOPTIONTYPESELECTED = "VMOptionTypeSelected";
        public const string MSTRIKEPRCSELECTED = "StrikePrcSelected";
        public const string MSTRIKEPRICE = "StrikePrice";
        public const string MEXPDATESELECTED = "ExpDateSelected";
        public const string DERIVATIVEVISB = "DerivativeVisb";
        /// <summary>
        /// HIDDEN holds the same text as VisibilityHidden and CommonConstants.HIDDEN.
        /// </summary>
        public const string HIDDEN = "Hidden";
        public const string CONTRACTPREVEXP = "CONTRACTPREVEXP";
        public const string INSTNMWISE = "INSTNMWISE";
        public const string MINSTNMCHNGD = "InstNmChngd";
        public const string MDERVSYMLIST = "DervSymList";
        public const string COMBINATION = "COMBINATION";
        public const string CASH = "CASH";
        public const string TERM = "TERM";
        public const string VALUE = "VALUE";
        // WorkspaceVM
        public const string windowName = "windowName";
        public const string isOpen = "isOpen";
        public const string additionalData = "additionalData";
        public const string RowSequencingWindow = "RowSequencingWindow";
        public const string RowReOrder = "RowReOrder";
        public const string ProfileUI = "ProfileUI";
        public const string Orders = "Orders";
        public const string WindowSequencing = "WindowSequencing";
        public const string QuantityAnalysis = "QuantityAnalysis";
        public const string windowNameNULL = "windowNameNULL";
        public const string ConfigurationFile = "ConfigurationFile";
        public const string ConfigData = "ConfigData";
        public const string OpenWindow = "Open window";
        // ExploreVMHelper
        public const string INSTRUMENTTYPE_OPTCUR = "Instrument type opt cur";
        public const string RIGHT_CALL = "RIGHT_CALL";
        public const string RIGHT_PUT = "RIGHT_PUT";
        public const string INSTRUMENTTYPE_FUTCUR = "INSTRUMENTTYPE_FUTCUR";
        public const string INSTRUMENTTYPE_FUTCOM = "Instrument type fut com";
        public const string INSTRUMENTTYPE_OPTCOM = "Instrument type opt com";
        public const string CONTRACT_WEEKLY = "CONTRACT_WEEKLY";
        public const string SERIES_ALL = "SERIES_ALL";
        /// <summary>
        /// STRING_DEFAULT holds the same text as Default in the acknowledgement group.
        /// </summary>
        public const string STRING_DEFAULT = "Default";
        public const string SERIES_CURRENT = "SERIES_CURRENT";
        public const string SERIES_NEXT = "SERIES_NEXT";
        public const string INSTRUMENTTYPE_FUTIX = "INSTRUMENTTYPE_FUTIX";
        public const string INSTRUMENTTYPE_FUTSTK = "INSTRUMENTTYPE_FUTSTK";
        public const string INSTRUMENTTYPE_OPTIDX = "INSTRUMENTTYPE_OPTIDX";
        public const string INSTRUMENTTYPE_OPTSTK = "Instrument type opt stk";
        // MWItemVM
        public const string IndicesRate = "IndicesRate";
        public const string CDSRate = "CDSRate";
        public const string TOUCHLINE_BUYSELL = "TOUCHLINE_BUYSELL";
        public const string TBar = "TBar";
        public const string BuyColon = "BuyColon";
        public const string SellColon = "SellColon";
        public const string TOUCHLINE_BBSS = "TOUCHLINE_BBSS";
        public const string AtRate = "AtRate";
        public const string BBColon = "BBColon";
        public const string SaleBracketClose = "SaleBracketClose";
        public const string SSColon = "SSColon";
        public const string TOUCHLINE_LTP = "TOUCHLINE_LTP";
        public const string SaleBracketStart = "SaleBracketStart";
        public const string SaleWith = "SaleWith";
        public const string BuyBracketStart = "BuyBracketStart";
        public const string BuyWith = "BuyWith";
        public const string SaleLTP = "SaleLTP";
        public const string BuySaleSeparator = "BuySaleSeparator";
        public const string CommonFrontEndName = "Common front end name";
        /// <summary>
        /// Nested static classes such as this one cannot be instantiated and only group names. Code
        /// reaches them as Constants.ConstantString.str_ClientID, and also through the two derived
        /// Constants classes. The values keep their own spellings, such as TriggertRate next to
        /// TriggerRate_Sort, and any lookup by these strings depends on that exact text.
        /// </summary>
        public static class ConstantString
        {
            public const string str_TriggerRateSort = "TriggerRate_Sort";
            public const string str_TriggertRateString = "TriggertRateString";
            public const string str_ClientID = "ClientID";
            public const string str_CPCode = "CPCode";
            public const string str_ActionBy = "ActionBy";
            public const string str_Time = "Time";
            public const string str_Timeonly = "Timeonly";
            public const string str_OrdID = "OrdID";
            public const string str_ClientType = "ClientType";
            public const string str_BuySell = "BuySell";
            public const string str_Segment = "Segment";
            public const string str_SCode = "SCode";
            public const string str_ScripID = "ScripID";
            public const string str_TotalQty = "TotalQty";
            public const string str_RevQty = "RevQty";
            public const string str_LimitRate = "LimitRate";
            public const string str_LimitRateString = "LimitRateString";
            public const string str_LimitRateSort = "LimitRate_Sort";
            public const string str_TriggertRate = "TriggertRate";
            public const string str_CurrentTime = "CurrentTime";
            /// <summary>
            /// The value here is RetationTillStatus, not the text of the constant's name.
            /// </summary>
            public const string str_RetationType = "RetationTillStatus";
            public const string str_OrderType = "OrderType";
            public const string str_MarketProtection = "MarketProtection";
        }
        public static class CheckBoxString
        {
            /// <summary>
            /// The single-letter values in this class and the next few are strings, so comparing
            /// them with a char needs conversion.
            /// </summary>
            public const string C_STATIC_Y = "Y";
        }
        public static class OrderConditionType
        {
            public const string C_STATIC_M = "M";
        }
        public static class OrderPriceType
        {
            public const string C_STATIC_MARKET = "MARKET";
        }
        public static class AUDFlag
        {
            public const string C_STATIC_D = "D";
            public const string C_STATIC_A = "A";
            public const string C_STATIC_U = "U";
        }
        public static class InstructionStatus
        {
            /// <summary>
            /// The leading underscore means _NEW never equals NEW in an ordinal comparison.
            /// </summary>
            public const string C_STATIC__NEW = "_NEW";
            public const string C_STATIC_ACCEPTED = "ACCEPTED";
            public const string C_STATIC_REJECTED = "REJECTED";
            public const string C_STATIC_REFERRED = "REFERRED";
            public const string C_STATIC_PARENT_REJECTED = "PARENT_REJECTED";
        }
        public static class Delimiter
        {
            public const string C_STATIC_DELIMITER_SPLIT = "Delimiter split";
        }
        public static class McxGenericMessageDetails
        {
            public const string C_STATIC_MemberTraderDel = "MemberTraderDel";
        }
        public static class AlertMessages
        {
            public const string C_LOCKEDQTYADDALERT_1 = "Locked qty add alert 1";
            public const string C_SYSTEMALERT = "System alert";
            public const string C_LOCKEDQTYADDALERT = "Locked qty add alert";
            public const string C_LOCKEDQTYDELETEALERT_1 = "Locked qty delete alert 1";
            public const string C_LOCKEDQTYADDALERT_2 = "Locked qty add alert 2";
        }
        public static class UMS_RequestType
        {
            public const string C_Accepeted_New = "C_Accepeted_New";
        }
        public static class MessageStrings
        {
            /// <summary>
            /// The pattern needs two arguments; string.Format throws FormatException when given
            /// fewer.
            /// </summary>
            public const string OnSplitInstructionDetailsUMSReceiveScripHandlingError = "On split instruction details UMS receive scrip handling error {0} {1}";
            public const string MemoryManagerLogFileName = "Memory manager log file name";
        }
        public static class General
        {
            public const string SELECT = "SELECT";
        }
        /// <summary>
        /// This class holds the same two role names as CommonConstants.ConstantRole. Because
        /// Constants is inherited by CommonFrontEnd.Common.Constants, code in that namespace can
        /// reach either copy.
        /// </summary>
        public static class ConstantRole
        {
            public const string FundManager = "FundManager";
            public const string RDealer = "RDealer";
        }
        /// <summary>
        /// Order contains the further nested Capitalize class, reached as
        /// Constants.Order.Capitalize.Buy. There, BSell is mixed case while Buy holds upper-case
        /// BUY.
        /// </summary>
        public static class Order
        {
            public const string OrderModel = "OrderModel";
            public const string EXE = "EXE";
            public const string GTC = "GTC";
            public const string EXEException = "EXEException";
            public static class Capitalize
            {
                public const string BSell = "BSell";
                public const string Buy = "BUY";
            }
        }
        public static class WindowName
        {
            public const string RStopExistOrder = "R stop exist order";
            public const string CaptionMessageBox = "Box";
        }
        public static class QueryConstants
        {
            /// <summary>
            /// The QueryConstants pieces build SQL text by concatenation. SingleCloseBracket
            /// separates quoted values and CloseBracket ends both the last value and the VALUES
            /// list.
            /// </summary>
            public const string CloseBracket = "')";
            public const string LinkName = "LinkName";
            public const string SingleCloseBracket = "','";
            /// <summary>
            /// Both INSERT openers are identical and end inside an open quote. Six values joined by
            /// SingleCloseBracket and closed by CloseBracket complete the statement, as VALUES
            /// ('S','C','P','1','1','80'). Every value, numeric columns included, goes in as a
            /// quoted literal.
            /// </summary>
            public const string ProfileSettingQueryForObsProfiling = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            /// <summary>
            /// The text ends inside an open quote, so a profile name and a closing apostrophe must
            /// follow for the statement to parse.
            /// </summary>
            public const string DeleteAllRecordsFromTempTable = "DELETE FROM ColumnProfile WHERE ProfileName = '";
            public const string ProfileSettingQueryForObsProfiling1 = "INSERT INTO ColumnProfile (ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) VALUES ('";
            public const string ReturnedStopLossScreenName = "ScreenName";
            public const string ReturnedStopLossCoumnName = "ColumnName";
            /// <summary>
            /// SelectActiveRowFrmThBGrid and GetDefaultValues are identical complete queries. They
            /// return rows whose DefaultProfile is 1, in ascending ColPriority order.
            /// </summary>
            public const string SelectActiveRowFrmThBGrid = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            public const string GetDefaultValues = "SELECT * FROM ColumnProfile WHERE DefaultProfile = 1 ORDER BY ColPriority";
            public const string OrderBy = "' ORDER BY ColPriority";
            /// <summary>
            /// This is joined with a profile name and OrderBy, so the name P gives SELECT * FROM
            /// ColumnProfile WHERE ProfileName = 'P' ORDER BY ColPriority, because OrderBy starts
            /// with the closing quote.
            /// </summary>
            public const string SelectColProfileFrmTbProfileSettings = "SELECT * FROM ColumnProfile WHERE ProfileName = '";
        }
        public static class Messages
        {
            public const string SaveColumnProfilingMessage = "Save column profiling";
            public const string MessageboxCaption = "Box";
            public const string CheckInternetConnection = "Check internet connection";
            public const string IsAnonMessage = "Is anon";
            public const string DuplicateRecord = "Duplicate record";
            public const string IsDefMessage = "Is def";
        }
        public static class ViewModels
        {
            public const string Visible = "Visible";
            public const string ProfileNameAnon = "ProfileNameAnon";
            public const string ProfileNameDef = "ProfileNameDef";
            public const string Width = "Width";
            public const string GridLinesBoth = "GridLinesBoth";
            public const string NoRecordsExported = "No records exported";
            public const string Txt = ".txt";
            public const string TextFiles = "Files";
            public const string FetchScripGroup = "FetchScripGroup";
            public const string OrderHistoryExportedTo = "Order history exported to";
            /// <summary>
            /// The pattern combines the culture-dependent date separator with 24-hour time, giving
            /// day/month/year followed by hours, minutes and seconds after one space.
            /// </summary>
            public const string DatetimeFormat = "dd/MM/yyyy HH:mm:ss";
            /// <summary>
            /// OrderKeyformat takes two arguments separated by a space after its prefix, like
            /// ViewModels-level keys built elsewhere from ORDER_KEY, but with different fixed text.
            /// </summary>
            public const string OrderKeyformat = "Order key format {0} {1}";
        }
        public static class BestFive
        {
            public const string Bscharacterheader = "Bscharacterheader";
            public const string ExceptionMsg = "Exception";
            public const string L_ORDER_TYPE = "L_ORDER_TYPE";
            public const string SL_ORDER_TYPE = "SL_ORDER_TYPE";
        }
        public static class Direction
        {
            public const string MarketLess = "MarketLess";
        }
        public static class MarketWatch
        {
            public const string NoDataFound = "NoDataFound";
            public const string MarketRate = "MarketRate";
        }
        public static class OrderActions
        {
            public const string Add = "Add";
            public const string Modify = "Modify";
            public const string Del = "Del";
        }
        public static class OrderType
        {
            public const string DEL = "DEL";
        }
        public static class WindowCaption
        {
            public const string ReturnedSTHName = "Returned STH name";
            public const string ReturnedSTHNames = "Returned STH names";
        }
        public static class Segment
        {
            /// <summary>
            /// These three segment numbers run from 1 to 3 as int constants, so they can serve as
            /// switch case labels.
            /// </summary>
            public const int ETF = 1;
            public const int Equity = 2;
            public const int AllIndex = 3;
        }
        public static class CommonAppImgConstants
        {
            public const string DutMaxScrip_Cap = "Dut max scrip";
            public const string DutMaxScrip_Cap1 = "Dut max scrip cap1";
            public const string EmptyString = "";
            public const string LastTenWatch = "LastTenWatch";
            public const string NAstring = "NA";
            /// <summary>
            /// UserAlreadyExistsMsg_Cap and UserAlreadyExists_Cap hold identical text as separate
            /// constants.
            /// </summary>
            public const string UserAlreadyExistsMsg_Cap = "User already exists";
            public const string UserAlreadyExists_Cap = "User already exists";
            public const string Touchline_deleteMarketwatchCap2 = "Touchline delete marketwatch cap2";
            public const string ExitOrderEntryWindowCap = "Exit order entry window";
            public const string Touchline_deleteMarketwatchCap1 = "Touchline delete marketwatch cap1";
            public const string Touchline_deleteMarketwatchCap4 = "Touchline delete marketwatch cap4";
            public const string Touchline_deleteMarketwatchCap = "Touchline delete marketwatch";
        }
        public static class CaptionBOW
        {
            public const string Cap_EQ = "Cap_EQ";
        }
        public static class resxMarketWatchConstants
        {
            public const string CATCHSTRING = "Catch";
        }
        public static class ExchangeInfo
        {
            public const string MCXExchangeId = "MCXExchangeId";
        }
    }
}

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The constants under the name that the Common files use.
    /// </summary>
    public class Constants : CommonFrontEnd.Constants
    {
    }
}

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The constants under the name that the Global files use.
    /// </summary>
    public class Constants : CommonFrontEnd.Constants
    {
    }
}
