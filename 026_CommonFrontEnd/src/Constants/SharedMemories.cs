/*
 * Holds the column names, queries, file and message texts, numeric codes and enums that other
 * classes read by name, one static class or enum per concern, with no logic of its own. Every
 * string here is const and every enum member takes its declaration position from 0, so reordering
 * an enum renumbers it. The int codes are set per class, and 1 recurs in ConnectionType,
 * ConstValues, ScreenType, SocketID, TradexTALRELIAData, WorkingMode and _EgrCP_txt with nothing
 * linking them, so an int from one class must not be checked against another's.
 */
namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class _ClientMaster
    {
        /// <summary>
        /// Values spell their member names exactly, case included, so under an ordinal lookup
        /// FirstName finds a key stored as FirstName but not one stored as firstname.
        /// </summary>
        public const string FirstName = "FirstName";
        public const string LastName = "LastName";
        public const string ClientType = "ClientType";
        public const string ClientStatus = "ClientStatus";
        public const string MobileNumber = "MobileNumber";
        public const string EmailID = "EmailID";
        public const string ShortClientId = "ShortClientId";
        public const string CompleteClientId = "CompleteClientId";
        public const string CPCodeDerivative = "CPCodeDerivative";
        public const string CPCodeCurrency = "CPCodeCurrency";
        public const string CPCodeEquity = "CPCodeEquity";
        public const string CPCodeCommodity = "CPCodeCommodity";
        public const string CPCodeEgr = "CPCodeEgr";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class _DerivativeMaster
    {
        /// <summary>
        /// TickSize, ScripId and InstrumentType recur in _ScripMaster with identical values, so
        /// either class's member yields the same text.
        /// </summary>
        public const string TickSize = "TickSize";
        public const string BowId = "BowId";
        public const string ContractTokenNum = "ContractTokenNum";
        public const string AssestTokenNum = "AssestTokenNum";
        public const string InstrumentType = "InstrumentType";
        public const string UnderlyingAsset = "UnderlyingAsset";
        public const string ExporyDate = "ExporyDate";
        public const string StrikePrice = "StrikePrice";
        public const string OptionType = "OptionType";
        public const string DecimalLocator = "DecimalLocator";
        public const string MinimumLotSize = "MinimumLotSize";
        public const string QuantityMultiplier = "QuantityMultiplier";
        public const string InstrumentName = "InstrumentName";
        public const string ContractType = "ContractType";
        public const string AssetCode = "AssetCode";
        public const string PartitionID = "PartitionID";
        public const string ProductID = "ProductID";
        public const string CapacityGroupID = "CapacityGroupID";
        public const string UnderlyingMarket = "UnderlyingMarket";
        public const string ProductCode = "ProductCode";
        public const string BasePrice = "BasePrice";
        public const string DeleteFlag = "DeleteFlag";
        public const string ScripId = "ScripId";
        public const string StrategyID = "StrategyID";
        public const string ComplexInstrType = "ComplexInstrType";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class _EgrCP_txt
    {
        /// <summary>
        /// Mixes texts with five int members that run 1 to 5 in declaration order without gaps;
        /// inserting one between them means renumbering those after it.
        /// </summary>
        public const string DisplayTxt = "DisplayTxt";
        public const string FilePathNotFound = "File path not found";
        public const int ParticipantId = 1;
        public const int ParticipantName = 2;
        public const int ParticipantStatus = 3;
        /// <summary>
        /// DeleteFlag here is the int 4, while _DerivativeMaster.DeleteFlag is the text DeleteFlag;
        /// same name, different type, so the two are never interchangeable.
        /// </summary>
        public const int DeleteFlag = 4;
        public const int InfoDate = 5;
        public const string LoadErrorInLine = "Load error in line";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class _MasterSharedMemory
    {
        /// <summary>
        /// Default and Exception hold their own names, while CloseProgram holds the spaced text
        /// Close program.
        /// </summary>
        public const string Default = "Default";
        public const string Exception = "Exception";
        public const string CloseProgram = "Close program";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class _ScripMaster
    {
        public const string MarketSegment = "MarketSegment";
        public const string MarketLot = "MarketLot";
        public const string GroupName = "GroupName";
        public const string ZalvitroExclusive = "ZalvitroExclusive";
        public const string ScripStatus = "ScripStatus";
        public const string FaceValue = "FaceValue";
        public const string GSM = "GSM";
        public const string TickSize = "TickSize";
        public const string ScripCode = "ScripCode";
        public const string InstrumentType = "InstrumentType";
        public const string ScripId = "ScripId";
        public const string ScripName = "ScripName";
        public const string CallAuctionIndicator = "CallAuctionIndicator";
        public const string BowTokenID = "BowTokenID";
        /// <summary>
        /// IsinCode holds IsinCode, not the ISIN held by ObservableProperties.ISIN, so keys made
        /// from the two never match.
        /// </summary>
        public const string IsinCode = "IsinCode";
        public const string SettlementType = "SettlementType";
    }

    /// <summary>
    /// The BuySell values that MasterSharedMemory uses.
    /// </summary>
    public enum BuySell
    {
        /// <summary>
        /// client, the only member, is 0, which is also default(BuySell), so an unset BuySell value
        /// already equals client.
        /// </summary>
        client
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class BuySellClientRole
    {
        /// <summary>
        /// active starts lower case while the other five start upper case; an ordinal comparison of
        /// Active with active fails, and StringComparison.OrdinalIgnoreCase is needed to match
        /// either casing.
        /// </summary>
        public const string active = "active";
        public const string Inactive = "Inactive";
        public const string Suspended = "Suspended";
        public const string Blocked_Debit_Only = "Blocked_Debit_Only";
        public const string Blocked_Credit_Only = "Blocked_Credit_Only";
        public const string Other = "Other";
    }

    /// <summary>
    /// The CompareDateResult values that MasterSharedMemory uses.
    /// </summary>
    public enum CompareDateResult
    {
        /// <summary>
        /// Congruent is 0, Smaller 1 and Bigger 2, not the negative, zero or positive result of
        /// DateTime.Compare; casting that result directly turns 0 into Congruent, 1 into Smaller
        /// and -1 into an undefined value, so it needs mapping instead.
        /// </summary>
        Congruent,
        Smaller,
        Bigger
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class ConnectionType
    {
        /// <summary>
        /// Master is 1 and ApplicationAuthentication 2, and no member is 0, so an int left at its
        /// default of 0 matches neither.
        /// </summary>
        public const int Master = 1;
        public const int ApplicationAuthentication = 2;
    }

    /// <summary>
    /// Constants of MemoryManager.
    /// </summary>
    public static class ConstValues
    {
        public const int NoMemory = 1;
        /// <summary>
        /// th-TH is a .NET culture name whose default calendar is the Thai Buddhist one, where the
        /// year number is 543 above the Gregorian, so a yyyy year formatted under this culture
        /// differs from the invariant culture's.
        /// </summary>
        public const string THAI_CULTURE = "th-TH";
    }

    /// <summary>
    /// The CorpDB values that MasterSharedMemory uses.
    /// </summary>
    public enum CorpDB
    {
        /// <summary>
        /// Master is 0 and Client 1, so default(CorpDB) is Master.
        /// </summary>
        Master,
        Client
    }

    /// <summary>
    /// Constants of MemoryManager.
    /// </summary>
    public static class CrudOperation
    {
        public const string GET = "GET";
    }

    /// <summary>
    /// The DBName values that MasterSharedMemory uses.
    /// </summary>
    public enum DBName
    {
        /// <summary>
        /// MASTER_TRXN comes first and is 0, MASTER is 1, so default(DBName) is MASTER_TRXN, not
        /// MASTER.
        /// </summary>
        MASTER_TRXN,
        MASTER
    }

    /// <summary>
    /// Constants of MemoryManager.
    /// </summary>
    public static class EnquiryType
    {
        public const string SplitInstructionMemory = "SplitInstructionMemory";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class EQConstants
    {
        /// <summary>
        /// SELECT * returns every column of CorporateAction, so a reader that takes columns by name
        /// is unaffected by column order, while one that takes them by index depends on the table's
        /// layout.
        /// </summary>
        public const string GetCorporateActions = "SELECT * FROM CorporateAction";
        public const string ScripCode = "ScripCode";
        public const string BookClosureFrom = "BookClosureFrom";
        public const string BookClosureTo = "BookClosureTo";
        public const string PurposeOrEvent = "PurposeOrEvent";
        public const string BcOrRdFlag = "BcOrRdFlag";
        public const string ExDate = "ExDate";
        public const string ScripName = "ScripName";
        public const string ApplicableFor = "ApplicableFor";
        public const string NDStartSetlNumber = "NDStartSetlNumber";
        public const string NDEndSetlNumber = "NDEndSetlNumber";
        public const string DeliverySettlement = "DeliverySettlement";
        public const string NdStartDate = "NdStartDate";
        /// <summary>
        /// NDEndDate starts with upper ND while ObservableProperties.ndEndDate starts with lower
        /// nd, so a mapping between the two must carry each spelling as written.
        /// </summary>
        public const string NDEndDate = "NDEndDate";
        public const string NdOrNDAndExFlag = "NdOrNDAndExFlag";
        /// <summary>
        /// Like GetCorporateActions, this query, LoadMasterDerivative and LoadGroupWiseLimits have
        /// no WHERE clause, so each run returns the whole table and its cost grows with the row
        /// count.
        /// </summary>
        public const string LoadMasterCurrency = "SELECT * FROM CurrencyMaster";
        public const string LoadMasterDerivative = "SELECT * FROM DerivativeMaster";
        public const string ContractTokenNum = "ContractTokenNum";
        public const string ContractTokenNum_Leg1 = "ContractTokenNum_Leg1";
        public const string ContractTokenNum_Leg2 = "ContractTokenNum_Leg2";
        public const string NTAScripCode = "NTAScripCode";
        public const string StrategyID = "StrategyID";
        public const string NoofLegsinStrategy = "NoofLegsinStrategy";
        public const string Eligibility = "Eligibility";
        public const string ComplexInstrumentType = "ComplexInstrumentType";
        public const string LoadGroupWiseLimits = "SELECT * FROM GroupWiseLimits";
        public const string GroupName = "GroupName";
    }

    /// <summary>
    /// Texts and keys of MemoryManager.
    /// </summary>
    public static class ErrorIDClass
    {
        public const string InsLogError = "Ins log error";
    }

    /// <summary>
    /// The IsCompress values that MemoryManager uses.
    /// </summary>
    public enum IsCompress
    {
        /// <summary>
        /// NotCompressed, the only member, is 0, so an unset IsCompress already reads as
        /// NotCompressed.
        /// </summary>
        NotCompressed
    }

    /// <summary>
    /// Constants of SettingsManager.
    /// </summary>
    public static class ProjectSettingsKeys
    {
        public const string CN_CONST_STRING_EMPTY = "";
        public const string CN_CV_VALUE_TRUE = "Cn cv value true";
        public const string CN_CV_ROOT = "CN_CV_ROOT";
        public const string CN_CV_ENABLED = "CN_CV_ENABLED";
        public const string CN_CV_EXCLUDE_LARGE = "CN_CV_EXCLUDE_LARGE";
        public const string CN_CV_WARN = "CN_CV_WARN";
        public const string CN_CV_BLOCK = "CN_CV_BLOCK";
        public const string CN_MPO_ENABLED = "CN_MPO_ENABLED";
        public const string CN_MPO_EXCLUDE = "CN_MPO_EXCLUDE";
        public const string CN_SIZE_VALIDATION_ENABLED = "CN_SIZE_VALIDATION_ENABLED";
        public const string CN_SIZE_VALIDATION_EXCLUDE = "CN_SIZE_VALIDATION_EXCLUDE";
        public const string CN_APP_DEFFILENAME = "CN APP def filename";
        public const string CN_USR_DEFFILENAME = "CN USR def filename";
        public const string CN_ORD_DEFFILENAME = "CN ORD def filename";
        public const string CN_USR_APP_FILE = "Cn usr app file";
        public const string CN_USR_USER_FILE = "Cn usr user file";
        public const string CN_USR_ORD_FILE = "Cn usr ord file";
        /// <summary>
        /// string.Format with (u1, 2) gives UsrSettings_u1_2; since the separator is an underscore,
        /// (a_b, c) and (a, b_c) both give UsrSettings_a_b_c, so arguments holding underscores can
        /// collide.
        /// </summary>
        public const string CN_USR_SETTINGSFILENAME = "UsrSettings_{0}_{1}";
        public const string CN_FILENAME_TOREPLACE = "CN filename to replace";
        public const string CN_USR_FILENAME = "CN_USR_FILENAME";
        public const string CN_ORD_FILENAME = "CN_ORD_FILENAME";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class ProjectSpecificConstants
    {
        /// <summary>
        /// Holds exactly twelve X characters.
        /// </summary>
        public const string Str_XXXXXXXXXXXX = "XXXXXXXXXXXX";
        public const string Str_EXPIRED = "EXPIRED";
        public const string ZalvitroMasterFilePath = "Zalvitro master file path";
        public const string ZalvitroMasterFolder = "ZalvitroMasterFolder";
        public const string Str_NA_EN = "NA_EN";
        public const string NseMasterFileName = "Nse master file name";
        public const string NseZipFileName = "Nse zip file name";
        public const string NseMasterParentFolder = "Nse master parent folder";
        public const string NseFOMasterFolderName = "Nse FO master folder name";
        public const string NseFOMasterPath = "Nse FO master path";
        public const string NseFOMasterConnectionStr = "Nse FO master connection";
        public const string NseFOMasterWitoutFilePath = "Nse FO master w it out file path";
        /// <summary>
        /// Holds the same single hyphen as CommonRegAreaStrings.Dash; both are identical literals
        /// and compare equal.
        /// </summary>
        public const string Str_Hyphen = "-";
        public const string Str_N = "N";
        /// <summary>
        /// Str_B and Str_BE differ, as do Str_N and Str_NB, so StartsWith(Str_B) also accepts BE
        /// while Equals accepts only B.
        /// </summary>
        public const string Str_B = "B";
        public const string Str_Y = "Y";
        public const string Str_BE = "BE";
        public const string Str_EQ = "EQ";
        public const string Str_NB = "NB";
        public const string CPCodeEquityMasterName = "CP code equity master name";
        public const string CPCodeCommodityMasterName = "CP code commodity master name";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class RoleNames
    {
        /// <summary>
        /// Values are upper case though names are mixed case: Supervisor holds SUPERVISOR, so an
        /// ordinal comparison against the text Supervisor fails.
        /// </summary>
        public const string Supervisor = "SUPERVISOR";
        public const string Trader = "TRADER";
        public const string Member = "MEMBER";
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class ScreenType
    {
        public const int Basket = 1;
    }

    /// <summary>
    /// The Segments values that MasterSharedMemory uses.
    /// </summary>
    public enum Segments
    {
        Equity
    }

    /// <summary>
    /// Constants of MemoryManager.
    /// </summary>
    public static class SocketID
    {
        public const int Online_Order_Socket = 1;
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class TerminalConfiguration
    {
        public const string PrimaryExtranetIP = "127.0.0.1";
        public const string SecondaryExtranetIP = "127.0.0.1";
    }

    /// <summary>
    /// Texts and keys of MasterSharedMemory.
    /// </summary>
    public static class TraderEntitleMentClientMasterData
    {
        /// <summary>
        /// Values match member names except ClientView_ALL_2_PRO, which holds a spaced phrase;
        /// ClientView_AL is a prefix of ClientView_ALL, so StartsWith(ClientView_AL) matches both
        /// while Equals does not.
        /// </summary>
        public const string ClientView_AF = "ClientView_AF";
        public const string OrderRights_ZERO = "OrderRights_ZERO";
        public const string OrderRights_ONE = "OrderRights_ONE";
        public const string OrderRights_TWO = "OrderRights_TWO";
        public const string ClientView_CF = "ClientView_CF";
        public const string ClientView_AL = "ClientView_AL";
        public const string ClientView_ALL = "ClientView_ALL";
        public const string ClientView_ALL_2_PRO = "Client view ALL 2 PRO";
    }

    /// <summary>
    /// The TradeType values that MemoryManager uses.
    /// </summary>
    public enum TradeType
    {
        Keepalive
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class TradexTALRELIAData
    {
        public const int DB_SYSCON = 1;
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class WorkingMode
    {
        public const int Source = 1;
    }

    /// <summary>
    /// Constants of MasterSharedMemory.
    /// </summary>
    public static class XConstant
    {
        /// <summary>
        /// DateFormat and MISDateFormat hold the same pattern but are separate constants, so
        /// changing one leaves the other as it is; the / in the pattern is replaced by the
        /// culture's date separator unless CultureInfo.InvariantCulture is passed.
        /// </summary>
        public const string DateFormat = "dd/MM/yyyy";
        public const string MISDateFormat = "dd/MM/yyyy";
        /// <summary>
        /// Two placeholders separated by a space: (12, 3) gives the prefix followed by 12 3, and a
        /// call with one argument throws FormatException.
        /// </summary>
        public const string ZALVITROCorpActKeyConst = "Zalvitro corp act key {0} {1}";
        public const string BSEndActionIndicator = "BS end action indicator";
        public const string BSExActionIndicator = "BS ex action indicator";
    }

    /// <summary>
    /// Texts and keys of MasterSharedMemory.
    /// </summary>
    public static class XMessage
    {
        /// <summary>
        /// MW is the only member whose value equals its name; the others hold spaced phrases.
        /// </summary>
        public const string CPCodeDerivativePathMIssing = "CP code derivative path M issing";
        public const string ApplicationRestart = "Application restart";
        public const string MW = "MW";
        public const string CPCodeDerivativeLoadingError = "CP code derivative loading error";
        public const string ApplicationExit = "Application exit";
        public const string CPCodeCurrencyPathMIssing = "CP code currency path M issing";
        public const string CPCodeCurrencyLoadingError = "CP code currency loading error";
    }
}
