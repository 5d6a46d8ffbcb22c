/*
 * Holds the front end's shared text and number constants, grouped into static classes and one enum
 * by the screens and models named in each summary, so those callers read one literal instead of
 * repeating it. Nearly every member is a compile-time const, which C# copies into each calling
 * assembly at build time, so an edited value reaches another assembly only after that assembly is
 * rebuilt. MWConstants instead returns many of its texts from static methods, which produce the
 * literal at call time. No member holds mutable state and no call order applies. CommonData,
 * CommonMessages and MWConstants are partial, and CommonMessages also carries the auto-closing
 * message box method.
 */
namespace CommonFrontEnd
{
    /// <summary>
    /// Constants of MasterSharedMemory, INSTAuthenticationVM, CancelledOrder.
    /// </summary>
    public static class AppConstants
    {
        /// <summary>
        /// This text is a spaced phrase, not a copy of the field name, so a text search for the
        /// field name will not find where the literal itself appears.
        /// </summary>
        public const string CO_ErrorNotification_AtPopUpNotificationTitle = "CO error notification at pop up notification title";
        /// <summary>
        /// DBNAME, CONNSTRINGUSER and CONNSTRING each hold exactly their own field name, upper case
        /// included. String equality in .NET is ordinal and case-sensitive by default, so a lookup
        /// that spells one of them as, say, "DbName" will not match.
        /// </summary>
        public const string DBNAME = "DBNAME";
        public const string CONNSTRINGUSER = "CONNSTRINGUSER";
        public const string CONNSTRING = "CONNSTRING";
        /// <summary>
        /// ShowPasswordLocker holds its own field name, while ShowPasswordUnLocker on the next line
        /// holds a spaced phrase. The two texts therefore do not differ only by an "Un" prefix, and
        /// neither can be derived from the other.
        /// </summary>
        public const string ShowPasswordLocker = "ShowPasswordLocker";
        public const string ShowPasswordUnLocker = "Show password un locker";
    }

    /// <summary>
    /// Constants of ConsolidatedMBPVM, FullyExecutedModel, MemoryManager and others.
    /// </summary>
    public static class ApplicationConstants
    {
        // Validations
        public const string MEMBER_LEVEL = "MEMBER_LEVEL";
        /// <summary>
        /// TRADER_LEVEL and MEMBER_LEVEL match their field names, while TRADER and MEMBER further
        /// down hold the shorter words without the _LEVEL suffix. The pairs are distinct texts, so
        /// one cannot stand in for the other in a comparison.
        /// </summary>
        public const string TRADER_LEVEL = "TRADER_LEVEL";
        public const string ORDERTYPE_ALL_OR_NONE = "Order type ALL OR NONE";
        // FullyExecutedModel
        public const string time = "Time";
        /// <summary>
        /// ordId holds "OrdID" with a capital D, while CommonData.OrdID and OrdId both hold
        /// "OrdId". Under the default ordinal comparison these do not match, so the field a caller
        /// picks decides which spelling it reads or writes.
        /// </summary>
        public const string ordId = "OrdID";
        public const string ordIdSort = "OrdIdForSort";
        /// <summary>
        /// ordType holds "OrdType", a different text from CommonData.OrderType ("OrderType"). By
        /// contrast, clientType, actionBy, cpCode and buySell below hold exactly the same texts as
        /// their CommonData namesakes.
        /// </summary>
        public const string ordType = "OrdType";
        public const string clientType = "ClientType";
        public const string avgDirtyPrice = "AvgDirtyPrice";
        public const string actionBy = "ActionBy";
        public const string cpCode = "CPCode";
        public const string buySell = "BuySell";
        /// <summary>
        /// scripId holds "ScripID", the same as CommonData.ScripID, while
        /// GlobalConstants.ColScripId holds "ScripId". Only case separates them, which matters for
        /// case-sensitive lookups such as a Dictionary&lt;string, T&gt; built with the default
        /// comparer.
        /// </summary>
        public const string scripId = "ScripID";
        /// <summary>
        /// The field is named qtyx but holds "Qty". The quantity field further down holds
        /// lower-case "qty", a distinct text under ordinal comparison.
        /// </summary>
        public const string qtyx = "Qty";
        public const string avgRate = "AvgRate";
        public const string avgRateForSorting = "AvgRateInDoubleForSorting";
        /// <summary>
        /// clientIdKey holds "ClientID", the same text as CommonData.ClientID.
        /// </summary>
        public const string clientIdKey = "ClientID";
        /// <summary>
        /// timeKey repeats the "Time" text already held by time above and by CommonData.Time, so
        /// the three give equal strings. Editing any one of them alone would make it diverge from
        /// the others.
        /// </summary>
        public const string timeKey = "Time";
        // InstitutionalPOEModel
        public const string execQty = "Execqty";
        /// <summary>
        /// scriptCode holds "ScripCode", without a t, and matches GlobalConstants.ColScripCode
        /// exactly.
        /// </summary>
        public const string scriptCode = "ScripCode";
        public const string quantity = "qty";
        public const string rate = "Rate";
        public const string status = "Status";
        // MemoryManager
        public const string C_DateFormatWithoutTime = "dd/MM/yyyy HH:mm:ss";
        /// <summary>
        /// TIMEFORMAT is a .NET custom format. HH is the hour from 00 to 23, and mm and ss are the
        /// minute and second, each padded to two digits, so 9:05:07 in the evening formats as
        /// "21:05:07". The ':' is replaced by the current culture's time separator unless an
        /// invariant culture is passed. C_DateFormatWithoutTime above puts dd/MM/yyyy before the
        /// same time part, and its '/' is likewise replaced by the culture's date separator.
        /// </summary>
        public const string TIMEFORMAT = "HH:mm:ss";
        public const string R = "R";
        // ConsolidatedMBPVM
        public const string SENDREQUEST = "SENDREQUEST";
        public const string WARNING_ICON_URI = "Warning ICON URI";
        /// <summary>
        /// N_A holds the two letters "NA", with no slash or underscore between them.
        /// </summary>
        public const string N_A = "NA";
        public const string FIX_REQD_CURRENCY_STRING = "FIX REQD currency";
        public const string EX_ZALVITRO = "EX_ZALVITRO";
        public const string SENDSELECTIONCHNAGEDMESSAGE = "Send selection chnage d";
        public const string DATEFMT_FOR_SEARCH = "1";
        public const string HIPHEN = "H ip h en";
        public const string TOKEN_FORMAT = "Token format";
        public const string CLOSE_PAARANTHESES = "Close pa ar an the ses";
        public const string ZALVITRO_TITLE = "Zalvitro title";
        public const string NSE_TITLE = "Nse title";
        public const string SPACE_CHAR = "Space char";
        public const string SEARCH_TITLE = "Search title";
        public const string NORMAL_RESPONSE = "NORMAL_RESPONSE";
        /// <summary>
        /// Apart from BSEBSELTP and BSEATP, the BSE-named fields hold ZALVITRO-prefixed text, while
        /// the NSE fields hold NSE-prefixed text. Each BSE/NSE pair otherwise ends in the same
        /// suffix, for example ZALVITROTotalBidQuantity and NSETotalBidQuantity.
        /// </summary>
        public const string BSETOTALBIDQUANTITY = "ZALVITROTotalBidQuantity";
        public const string BSETOTALBIDPERCENTAGE = "ZALVITROTotalBidPercentage";
        public const string NSETOTALBIDQUANTITY = "NSETotalBidQuantity";
        public const string NSETOTALBIDPERCENTAGE = "NSETotalBidPercentage";
        public const string BSETOTALASKQUANTITY = "ZALVITROTotalAskQuantity";
        public const string BSETOTALASKPERCENTAGE = "ZALVITROTotalAskPercentage";
        public const string NSETOTALASKQUANTITY = "NSETotalAskQuantity";
        public const string NSETOTALASKPERCENTAGE = "NSETotalAskPercentage";
        /// <summary>
        /// TOTALAVAILABLEBIDS and TOTALAVAILABLEASKS are distinct texts from TOTALBIDS and
        /// TOTALASKS further down, so the two kinds of total are never equal as strings.
        /// </summary>
        public const string TOTALAVAILABLEBIDS = "TotalAvailableBids";
        public const string TOTALAVAILABLEASKS = "TotalAvailableAsks";
        public const string BSEVOLUME = "ZALVITROVolume";
        public const string NSEVOLUME = "NSEVolume";
        public const string BSEOPENPRICE = "ZALVITROOpenPrice";
        public const string TOTALBIDS = "TotalBids";
        public const string TOTALASKS = "TotalAsks";
        /// <summary>
        /// CONSOLIDATEDVOLUME has no exchange prefix, unlike BSEVOLUME and NSEVOLUME above. The
        /// same holds for the consolidated bid and ask VWAP pair below.
        /// </summary>
        public const string CONSOLIDATEDVOLUME = "ConsolidatedVolume";
        public const string NSEOPENPRICE = "NSEOpenPrice";
        /// <summary>
        /// BSEBSELTP and BSEATP hold BSE-prefixed text rather than the ZALVITRO prefix, so a search
        /// for ZALVITRO finds neither of them.
        /// </summary>
        public const string BSEBSELTP = "BSELTP";
        public const string NSENSELTP = "NSELTP";
        public const string BSEATP = "BSEATP";
        public const string NSEATP = "NSEATP";
        public const string BSECLOSEPRICE = "ZALVITROClosePrice";
        public const string NSECLOSEPRICE = "NSEClosePrice";
        public const string BSEBIDVWAP = "ZALVITROBidVWAP";
        public const string BSEASKVWAP = "ZALVITROAskVWAP";
        public const string NSEBIDVWAP = "NSEBidVWAP";
        public const string NSEASKVWAP = "NSEAskVWAP";
        public const string CONSOLIDATEDBIDVWAP = "ConsolidatedBidVWAP";
        public const string CONSOLIDATEDASKVWAP = "ConsolidatedAskVWAP";
        public const string WINDOW_TITLE = "WindowTitle";
        /// <summary>
        /// EXCHANGE_COLLECTION and Market_Collection hold texts that begin with "Obj" and differ
        /// from the field names. SELECTED_EXCHANGE, SELECTED_MARKET and WINDOW_TITLE hold CamelCase
        /// forms of their names. Each text has to be read here; it cannot be inferred from the
        /// field name.
        /// </summary>
        public const string EXCHANGE_COLLECTION = "ObjExchangeCollection";
        public const string SELECTED_EXCHANGE = "SelectedExchange";
        public const string Market_Collection = "ObjMarketCollection";
        public const string SELECTED_MARKET = "SelectedMarket";
        public const string CLOSE_CONSOLIDATEDMBPWINDOW = "CLOSE_CONSOLIDATEDMBPWINDOW";
        public const string Cat_Chngd = "Cat_Chngd";
        // GroupWiseLimitsVM
        public const string RmsSettingKey = "RmsSettingKey";
        /// <summary>
        /// RmsSettingKey and RmsSetting differ only by the Key suffix, so swapping the two fields
        /// passes a different text.
        /// </summary>
        public const string RmsSetting = "RmsSetting";
        /// <summary>
        /// TrueString is the upper-case word "TRUE". bool.TrueString and bool.ToString() give
        /// "True", so an ordinal comparison of a formatted bool against this field fails unless
        /// case is ignored. bool.Parse accepts either spelling because it ignores case.
        /// </summary>
        public const string TrueString = "TRUE";
        public const string TRADER = "TRADER";
        public const string MEMBER = "MEMBER";
        /// <summary>
        /// ALLOWED and BLOCKED are upper case, while Status.Allowed and Status.Blocked hold
        /// "Allowed" and "Blocked". string.Equals with StringComparison.OrdinalIgnoreCase treats
        /// each pair as equal, but the default comparison does not.
        /// </summary>
        public const string ALLOWED = "ALLOWED";
        public const string BLOCKED = "BLOCKED";
        public const string CDX = "CDX";
        public const string COMMODITY = "COMMODITY";
    }

    /// <summary>
    /// Constants of ClientEntitlementModel.
    /// </summary>
    public static class BindablePropertyEnums
    {
        /// <summary>
        /// Each value copies its field name with its own casing. CPCodeDerivative, CPCodeCommodity
        /// and CPCodeEGR start with "CPCode", while CpCodeEquity and CpCodeCurrency start with
        /// "CpCode", so a caller must use the exact field to get the matching text.
        /// </summary>
        public const string CPCodeDerivative = "CPCodeDerivative";
        public const string CpCodeEquity = "CpCodeEquity";
        public const string CpCodeCurrency = "CpCodeCurrency";
        public const string CPCodeCommodity = "CPCodeCommodity";
        public const string CPCodeEGR = "CPCodeEGR";
        public const string shortClientID = "shortClientID";
    }

    /// <summary>
    /// Constants of ClientDetailBOW.
    /// </summary>
    public static class CFEConstants
    {
        /// <summary>
        /// This is a composite format string with placeholders {0} to {4}. string.Format needs at
        /// least five arguments or it throws FormatException, and any arguments past the fifth are
        /// ignored. With "a", "b", "c", "d" and "e", the result ends in "a b c d e" after the
        /// leading words.
        /// </summary>
        public const string CLIENT_DETALS = "Client det a ls {0} {1} {2} {3} {4}";
    }

    /// <summary>
    /// Constants of AuctionTouchLineModel, Validations.
    /// </summary>
    public static class clsConstants
    {
        /// <summary>
        /// BUY and SELL hold upper-case words, so comparing them with mixed-case input such as
        /// "Buy" fails unless the caller ignores case.
        /// </summary>
        public const string BUY = "BUY";
        public const string SELL = "SELL";
        public const string EM_NOT_AVAILABLE = "EM NOT available";
        /// <summary>
        /// EM_HYPHEN is the single character "-". FrontEndConstants.HyphenSeparator, by contrast,
        /// holds a spaced phrase.
        /// </summary>
        public const string EM_HYPHEN = "-";
    }

    /// <summary>
    /// Constants of PendingOrder, ReturnedOrderModel, WorkspaceVM and others.
    /// </summary>
    public partial class CommonData
    {
        /// <summary>
        /// LTP holds "Rate", the same text as Rate below and ApplicationConstants.rate, so all
        /// three give one string. Editing LTP alone would make it diverge from Rate.
        /// </summary>
        public const string LTP = "Rate";
        public const string Timeonly = "Timeonly";
        public const string TotalQty = "TotalQty";
        public const string ProtectionPercent = "ProtectionPercent";
        public const string RevQty = "RevQty";
        public const string SCode = "SCode";
        public const string ScripID = "ScripID";
        public const string ScripGroup = "ScripGroup";
        public const string Price = "Price";
        public const string ClientID = "ClientID";
        public const string Time = "Time";
        public const string OrdNumber = "OrdNumber";
        public const string ClientType = "ClientType";
        public const string RetainTill = "RetainTill";
        public const string CPCode = "CPCode";
        public const string OCOTrgRate = "OCOTrgRate";
        public const string OrderStatus = "OrderStatus";
        public const string Yield = "Yield";
        public const string DirtyPrice = "DirtyPrice";
        public const string ActionBy = "ActionBy";
        /// <summary>
        /// C# identifiers are case-sensitive, so OrdID and OrdId can coexist as separate fields.
        /// Either one yields the same "OrdId" text.
        /// </summary>
        public const string OrdID = "OrdId";
        public const string OrdId = "OrdId";
        public const string OrderType = "OrderType";
        public const string PendingQty = "PendingQty";
        public const string BuySell = "BuySell";
        public const string Rate = "Rate";
        public const string LimitRate = "LimitRate";
        /// <summary>
        /// The text "TriggertRate" keeps the field's spelling, so a hand-typed "TriggerRate" does
        /// not equal it.
        /// </summary>
        public const string TriggertRate = "TriggertRate";
        public const string ReturnReason = "ReturnReason";
        /// <summary>
        /// OCOTrgRatesort differs from OCOTrgRate above only by the lower-case "sort" suffix.
        /// </summary>
        public const string OCOTrgRatesort = "OCOTrgRatesort";
        public const string OnlyOrderID = "OnlyOrderID";
        public const string Reason = "Reason";
    }

    /// <summary>
    /// Texts and keys of Validations, MemoryManager, InstitutionParentSplitInstructionViewModel.
    /// </summary>
    public static partial class CommonMessages
    {
        /// <summary>
        /// The msgCat texts are spaced phrases. The four circuit messages are told apart only by
        /// their numbers in name and text, and declaring them out of numeric order changes no
        /// value.
        /// </summary>
        public const string msgCatInformation = "Cat information";
        public const string msgCatNegPriceNotAllowed = "Cat neg price not allowed";
        public const string msgCatInvalidRateRange = "Cat invalid rate range";
        public const string msgCatPriceStrategyCanNotBeZero = "Cat price strategy can not be zero";
        public const string msgCatCircuitMessage3 = "Cat circuit 3";
        public const string msgCatCircuitMessage4 = "Cat circuit 4";
        public const string msgCatCircuitMessage1 = "Cat circuit 1";
        public const string msgCatCircuitMessage2 = "Cat circuit 2";
        public const string msgCatPriceCanNotBeZero = "Cat price can not be zero";
        public const string msgCatPlsEnter = "Cat pls enter";
        public const string msgCatInvalidRate = "Cat invalid rate";
        public const string msgSystemMaxQtyCheck = "System max qty check";
        public const string msgCatInvalidQuantity = "Cat invalid quantity";
        public const string msgCatCheckMarket = "Cat check market";
        public const string msgCatExceptionCheckData = "Cat exception check data";
        public const string IsChange = "IsChange";
        /// <summary>
        /// IntradaySplitTransMOdify and IntradaySplitTransCancel are the int codes 1 and 2. Being
        /// const, they can serve as case labels in a switch on an int, and any other value matches
        /// neither.
        /// </summary>
        public const int IntradaySplitTransMOdify = 1;
        public const int IntradaySplitTransCancel = 2;
        public const string UNDERSCORE_SEPERATOR = "UNDERSCORE_SEPERATOR";
        public const string Y = "Y";
        public const string MemoryColon = "MemoryColon";
        /// <summary>
        /// BuyMarket, NewOrder and SellMarket each hold exactly their field name.
        /// </summary>
        public const string BuyMarket = "BuyMarket";
        public const string NewOrder = "NewOrder";
        public const string SellMarket = "SellMarket";
    }

    /// <summary>
    /// Constants of MemoryManager, MarketWatchVM.
    /// </summary>
    public static class FrontEndConstants
    {
        /// <summary>
        /// IndicatorYes and IndicatorNo hold their own names rather than single-letter flags, so
        /// they are two distinct, non-empty texts.
        /// </summary>
        public const string IndicatorYes = "IndicatorYes";
        public const string OrderTypeRegularCharacter = "Order type regular character";
        public const string VolumeIndicator = "VolumeIndicator";
        public const string IndicatorNo = "IndicatorNo";
        /// <summary>
        /// dateTimeFormat is the same pattern as ApplicationConstants.C_DateFormatWithoutTime, but
        /// it is a separate constant, so changing one leaves the other as it is. Given 9:05:07 in
        /// the evening on the fifth day of the third month, it prints "05" for the day, "03" for
        /// the month, four year digits, then "21:05:07".
        /// </summary>
        public const string dateTimeFormat = "dd/MM/yyyy HH:mm:ss";
        public const string Member_Trader_Seprator = "Member_Trader_Seprator";
        /// <summary>
        /// Accepted and Rejected are lower case, while Pending is capitalized. Add, Update, Modify
        /// and Delete below are capitalized too, and Add, Update and Delete equal the same-named
        /// MessageType constants.
        /// </summary>
        public const string Accepted = "accepted";
        public const string Instructionlog = "Instructionlog";
        public const string Rejected = "rejected";
        public const string Pending = "Pending";
        public const string Add = "Add";
        public const string Update = "Update";
        public const string Modify = "Modify";
        public const string Delete = "Delete";
        public const string Blank = "";
        public const string HyphenSeparator = "Hyphen separator";
        public const string DragNDrop = "DragNDrop";
        public const string FindScrip = "FindScrip";
    }

    /// <summary>
    /// Constants of LoginScreenVM, MasterSharedMemory.
    /// </summary>
    public static class GlobalConstants
    {
        /// <summary>
        /// The Col fields hold plain CamelCase names such as "ScripId" and "CompanyName", without
        /// the Col prefix. The MasterBrain fields and ZalvitroScripCode hold their own field names.
        /// </summary>
        public const string MasterBrainScripInternalToken = "MasterBrainScripInternalToken";
        public const string MasterBrainTickSize = "MasterBrainTickSize";
        public const string ColScripId = "ScripId";
        public const string ColCompanyName = "CompanyName";
        public const string MasterBrainSerial = "MasterBrainSerial";
        public const string ColScripCode = "ScripCode";
        public const string ZalvitroScripCode = "ZalvitroScripCode";
        public const string MasterBrainInternalToken = "MasterBrainInternalToken";
        public const string ColProductLifeCycle = "ProductLifeCycle";
        public const string ColPlatformCode = "PlatformCode";
        public const string ColCouponRate = "CouponRate";
        /// <summary>
        /// Zero is the int 0. Like any const, it can be used in constant expressions such as case
        /// labels and default parameter values.
        /// </summary>
        public const int Zero = 0;
        public const int TwoHundred = 100;
    }

    /// <summary>
    /// The MessageTags values that INSTAuthenticationProcessor, INSTAuthenticationVM use.
    /// </summary>
    public enum MessageTags
    {
        /// <summary>
        /// With no explicit values, Default gets 0 and the save-request member gets 1, so
        /// default(MessageTags) and a zeroed MessageTags field are both Default. Inserting a member
        /// before the last one would renumber it, so a stored or sent number would then map to a
        /// different member.
        /// </summary>
        Default,
        ZALVITRO_STAR_MF_INST_SETTINGS_SAVE_REQUEST
    }

    /// <summary>
    /// Texts and keys of Auction, INSTAuthenticationProcessor, InstitutionInstructionListAcknowledgeViewModel and others.
    /// </summary>
    public static class MessageType
    {
        /// <summary>
        /// The int codes in this class are all distinct (1 to 5, then 45 and 25), so a switch over
        /// them has no clashing labels. EAllocation_45 and ESplitAllocation_25 repeat their values
        /// in their names, so editing a value alone leaves its name out of step.
        /// </summary>
        public const int AUCTION_CONNECTION = 1;
        public const int Request_Scrip_Message = 2;
        public const int Request_Pending_Order = 3;
        public const int AUCTION_DELETE = 4;
        public const int EmpaneledBrokerList = 5;
        public const int EAllocation_45 = 45;
        public const int ESplitAllocation_25 = 25;
        /// <summary>
        /// Update, Delete and Add hold the same texts as FrontEndConstants.Update, Delete and Add,
        /// so either class yields equal strings.
        /// </summary>
        public const string Update = "Update";
        public const string Delete = "Delete";
        public const string Add = "Add";
    }

    /// <summary>
    /// Texts and keys of INSTAuthenticationProcessor, NormalOrderVM, AdminTradePersonalDownload and others.
    /// </summary>
    public static class MessageTypes
    {
        /// <summary>
        /// INST_OUT and INST_IN hold their own names. The int codes below run from 1 to 4 and
        /// overlap MessageType.AUCTION_CONNECTION through AUCTION_DELETE and ReplyType.Sucess, so a
        /// bare int cannot show which class it came from.
        /// </summary>
        public const string INST_OUT = "INST_OUT";
        public const string INST_IN = "INST_IN";
        public const int ADMIN_ONLINE_TRADE_REPLY = 1;
        public const int ADMIN_OFFLINE_TRADE_REPLY = 2;
        public const int TRADER_OFFLINE_TRADE_REPLY = 3;
        public const int S_PORTFOLIO_RESP = 4;
        public const string SystemError = "System error";
    }

    /// <summary>
    /// Constants of MasterSharedMemory, InstitutionSplitInstructionViewModel.
    /// </summary>
    public partial class MWConstants
    {
        // MasterSharedMemory
        public static string slashnewline() => "\r\n";
        /// <summary>
        /// slash returns "/". slashnewline above returns the two-character carriage-return
        /// line-feed pair \r\n, so splitting text on that pair leaves lines that end in a lone \n
        /// unsplit.
        /// </summary>
        public static string slash() => "/";
        /// <summary>
        /// Because these texts come from methods rather than const fields, they cannot appear where
        /// C# requires a constant, such as a case label, an attribute argument or a default
        /// parameter value. Each call returns the same literal.
        /// </summary>
        public static string aspnet_client_cliprofcsv() => "Aspnet client cli prof csv";
        public static string aspnet_client_SS_FileTransfer() => "Aspnet client SS file transfer";
        public static string FileUpd() => "FileUpd";
        public static string versionnotfound() => "Version not found";
        public static string RDError() => "RD error";
        public static string MasterVersion() => "MasterVersion";
        public static string masterDate() => "masterDate";
        public static string losterNotFoung() => "Loster not foung";
        public static string SQLFile() => "SQLFile";
        public static string seletfromdataCmd() => "Sel et from data cmd";
        public static string sqlitePassw() => "sqlitePassw";
        public static string DBFileExt() => "DBFileExt";
        public static string VESLError() => "VESL error";
        public static string votldError() => "Votld error";
        public static string sholud_Begin() => "Sho l ud begin";
        public static string TimeErr() => "Time err";
        public static string roerreLocatedinFile() => "Ro err e located in file";
        public static string ontheServer() => "Onthe server";
        public static string used() => "used";
        public static string unable() => "unable";
        public static string oneSlash() => "One slash";
        public static string error() => "error";
        public static string Used() => "Used";
        public static string notexists() => "Not exists";
        public static string ColumNamethat() => "Colum name that";
        public static string notexistsin() => "Not exists in";
        public static string hasNoCol() => "hasNoCol";
        public static string Thetable() => "The table";
        public static string Has() => "Has";
        public static string failed() => "failed";
        public static string Nooder() => "Nooder";
        public static string commaSlash() => "commaSlash";
        public static string ThereisTwo() => "There is two";
        public static string Inserted() => "Inserted";
        public static string CheckinFileLine() => "Check in file line";
        public static string sqlError() => "Sql error";
        public static string WrongversionNoupdtion() => "Wrong version no updt i on";
        public static string Thereismorethan15FilessoFilenotuploded() => "There is more than 15 files so file not up lo ded";
        public static string selectStrqry4SGM() => "Select qry 4 SGM";
        /// <summary>
        /// The fields from SCRIP_CD to ESM_CATEGORY_CODE are consts that hold exactly their own
        /// names. Unlike the method-returned texts around them, they can be used as case labels.
        /// </summary>
        public const string SCRIP_CD = "SCRIP_CD";
        public const string GSM_CATEGORY_CODE = "GSM_CATEGORY_CODE";
        public const string ASM_CATEGORY_CODE = "ASM_CATEGORY_CODE";
        public const string SMS_CATEGORY_CODE = "SMS_CATEGORY_CODE";
        public const string IRP_CATEGORY_CODE = "IRP_CATEGORY_CODE";
        public const string ASM_STAGE_RESPONSE_CODE = "ASM_STAGE_RESPONSE_CODE";
        public const string DEFAULT1_RESPONSE_CODE = "DEFAULT1_RESPONSE_CODE";
        public const string ICA_CATEGORY_CODE = "ICA_CATEGORY_CODE";
        public const string PLEDGE_STAGE_CATEGORY_CODE = "PLEDGE_STAGE_CATEGORY_CODE";
        public const string TOTAL_PLEDGE_STAGE_CATEGORY_CODE = "TOTAL_PLEDGE_STAGE_CATEGORY_CODE";
        public const string SMP_CATEGORY_CODE = "SMP_CATEGORY_CODE";
        public const string ESM_CATEGORY_CODE = "ESM_CATEGORY_CODE";
        public static string Masterverandfile() => "Master ver and file";
        public static string FilenameFileNameAccMasterDates() => "Filename file name acc master dates";
        public static string FilemasterDateMasterDates() => "File master date master dates";
        // InstitutionSplitInstructionViewModel
        public const string ShortTimeFormat = "HH:mm:ss";
        public const string SplitSuccessful = "Split successful";
        public const string NotApplicable = "Not applicable";
        public const string SplitSuccessfulForInteractive = "Split successful for interactive";
        public const string AmendSentSuccessful = "Amend sent successful";
        public const string RECALLAMEND = "RECALLAMEND";
        public const string ZALVITROMarketWatch = "Zalvitro market watch";
        public const string SplitInstructionSentToZALVITROFailure = "Split instruction sent to zalvitro failure";
        public const string SplitInstructionSentToZALVITRO = "Split instruction sent to zalvitro";
        public const string AmendSentToZALVITRO = "Amend sent to zalvitro";
        public const string RecallSentToZALVITRO = "Recall sent to zalvitro";
        /// <summary>
        /// The nested static class is reached as MWConstants.instMarketWatch, and its one method
        /// returns a fixed text on every call.
        /// </summary>
        public static class instMarketWatch
        {
            public static string ProcessInstitueSplitInstructionRequest() => "Process institue split instruction request";
        }
    }

    /// <summary>
    /// Constants of AddAuctionOrder, DeleteAuctionOrder, MemoryManager and others.
    /// </summary>
    public static class ReplyType
    {
        public const int Sucess = 1;
        public const string Rec = "Rec";
    }

    /// <summary>
    /// Texts and keys of InstitutionParentInstructionViewModel, MemoryManager, Saudas_Admin and others.
    /// </summary>
    public static class StaticStrings
    {
        // MemoryManager
        public const string NatureInOutDealer = "Nature in out dealer";
        /// <summary>
        /// ParentSplitId, TradeReceivedEvent and ChangeQtyEvent hold their own names, while
        /// neighbours such as NatureInOutDealer and SndKeepAliveInTradesThread hold spaced phrases.
        /// Each text is fixed here, whatever the field is called.
        /// </summary>
        public const string ParentSplitId = "ParentSplitId";
        public const string SndKeepAliveInTradesThread = "Snd keep alive in trades thread";
        public const string TradeReceivedEvent = "TradeReceivedEvent";
        public const string ChangeQtyEvent = "ChangeQtyEvent";
        public const string NoDataFound = "No data found";
        public const string Under = "Under";
        public const string INSTITUTE_POSITION_SEPARATOR = "INSTITUTE_POSITION_SEPARATOR";
        public const string INSTITUTE_SEGMENT_DESCRIPTION = "INSTITUTE_SEGMENT_DESCRIPTION";
        public const string StringTimeSeparator = "StringTimeSeparator";
        public const string INSTITUTE_SEGMENT_CURRENCY_FUTURE_DESCRIPTION = "Institute segment currency future description";
        /// <summary>
        /// REMOVED and ADD are upper case. ADD is therefore a different text from
        /// FrontEndConstants.Add and MessageType.Add, which hold "Add".
        /// </summary>
        public const string REMOVED = "REMOVED";
        public const string ADD = "ADD";
        public const string PdSendTradeThread = "Pd send trade thread";
        // NetPositionClientWise
        public const string Administrator = "administrator";
        public const string Dealer = "dealer";
        public const string Group = "Group";
        public const string Broker = "broker";
        public const string Parked = "Parked";
        public const string Brokerage = "Brokerage";
        // Saudas_Admin
        public const string Scode = "Scode";
        public const string DealerName = "DealerName";
        public const string BrokerName = "BrokerName";
        // InstitutionParentInstructionViewModel
        public const string ZeroWithTwoDecimals = "Zero with two decimals";
        public const string Zeroo = "Zeroo";
        public const string DashString = "DashString";
        public const string Unknown = "Unknown";
        public const string ParentModifyTitle = "Parent modify title";
        public const string EntryTitle = "Entry title";
        public const string BlankValue = "BlankValue";
        public const string LogScripId = "LogScripId";
        public const string InstituteParentInstructionVM = "Institute parent instruction VM";
        public const string InvalidScripId = "Invalid scrip id";
        public const string LogCompanyName = "LogCompanyName";
        public const string BuySellWarning = "Buy sell warning";
        public const string NullWords = "NullWords";
        public const string LogBuySell = "LogBuySell";
        public const string LogQuantity = "LogQuantity";
        public const string QuantityLessThanPending = "Quantity less than pending";
        public const string QuantityIncreaseExceeded = "Quantity increase exceeded";
        public const string LogNewQuantity = "LogNewQuantity";
        public const string LogPrice = "LogPrice";
        public const string PriceConditionWarning = "Price condition warning";
        public const string LogPriceCondition = "LogPriceCondition";
        public const string InvalidCharacter = "Invalid character";
        public const string InvalidCharacterInAccount = "Invalid character in account";
        public const string InvalidCharacterInRemarks = "Invalid character in remarks";
        public const string InvalidCharacterInInternalRemarks = "Invalid character in internal remarks";
        public const string LogConditionPrice = "LogConditionPrice";
        public const string LogAccount = "LogAccount";
        public const string IsDigit = "Is digit";
        public const string EntryAUDFlag = "EntryAUDFlag";
        public const string UpdateAudFlag = "UpdateAudFlag";
        public const string LogPreferredDealer = "LogPreferredDealer";
        public const string FullyExecutedTerminal = "FullyExecutedTerminal";
        public const string CloneParentEntry = "Clone parent entry";
        public const string InvalidAutheticationToProidePrefenceData = "Invalid auth eti cat i on to pro ide p refence data";
        public const string InstForceFully = "Inst force fully";
        public const string Ack = "Ack";
        public const string CloneDealernotSameAsParentDealer = "Clone dealer not same as parent dealer";
        public const string BySDealer = "BySDealer";
        public const string Clone = "Clone";
        public const string SplitOrderQuantityWords = "Split order quantity words";
        public const string UpdateAudDeleteFlag = "Update aud delete flag";
        public const string SplitorderQuantityComplete = "Split order quantity complete";
        public const string CurrentSplitTradedQuantityWords = "Current split traded quantity words";
        public const string ParentInstructionisAlreadyDeleted = "Parent instruction is already deleted";
        public const string TradedSomePariofqty = "Traded some par i of qty";
        /// <summary>
        /// ZALVITRO, and NSE further down, hold exactly their names in upper case.
        /// </summary>
        public const string ZALVITRO = "ZALVITRO";
        public const string ParentInstructionSaved = "Parent instruction saved";
        public const string ParentSchemeQuantityModifySuffix = "Parent scheme quantity modify suffix";
        public const string ParentInstructionDeleted = "Parent instruction deleted";
        public const string ParentSchemeQuantityDeleteSuffix = "Parent scheme quantity delete suffix";
        public const string ParentInstructionCreatedWords = "Parent instruction created words";
        public const string Parent = "Parent";
        public const string PMSInstructionUpdated = "PMSInstructionUpdated";
        /// <summary>
        /// VisibilityVisible and VisibilityHidden hold "Visible" and "Hidden", the names of two
        /// System.Windows.Visibility members, so Enum.Parse on them yields those members. In WPF,
        /// Hidden keeps the element's layout space, unlike Collapsed, for which no text is defined
        /// here.
        /// </summary>
        public const string VisibilityVisible = "Visible";
        public const string VisibilityHidden = "Hidden";
        /// <summary>
        /// The pattern is anchored by ^ and $ and allows zero or more ASCII letters, digits and
        /// spaces. "AB 12" matches, "AB-12" fails on the hyphen, and an empty string matches
        /// because * accepts zero characters. Accented letters fall outside a-z and A-Z and fail.
        /// "AB" followed by one trailing newline also matches, since .NET's $ matches before a
        /// final \n.
        /// </summary>
        public const string txtAccountRegex = "^[a-zA-Z0-9 ]*$";
        public const string NSE = "NSE";
    }

    /// <summary>
    /// Constants of Upload_Generate_VM, MasterSharedMemory, GroupWiseLimitsVM.
    /// </summary>
    public static class Status
    {
        public const string Allowed = "Allowed";
        /// <summary>
        /// CLIENT_ALL, CLIENT_MY, CLIENT_NONE, ORDER_READONLY, ORDER_EDIT and ORDER_FULL each hold
        /// exactly their field names, while the two NOACCESS fields hold spaced phrases.
        /// </summary>
        public const string CLIENT_ALL = "CLIENT_ALL";
        public const string ORDER_READONLY = "ORDER_READONLY";
        public const string ORDER_EDIT = "ORDER_EDIT";
        public const string ORDER_FULL = "ORDER_FULL";
        public const string CLIENT_MY = "CLIENT_MY";
        public const string CLIENT_NONE = "CLIENT_NONE";
        public const string NOACCESS_TE_CLIENT = "No access TE client";
        public const string NOACCESS_AT_MY = "No access AT MY";
        public const string ENABLED = "ENABLED";
        public const string DISABLED = "DISABLED";
        /// <summary>
        /// GFD_EXPIRED and EXPIRED are distinct texts, so an equality check for EXPIRED does not
        /// match GFD_EXPIRED, whereas EndsWith or Contains with EXPIRED would match both.
        /// </summary>
        public const string GFD_EXPIRED = "GFD_EXPIRED";
        public const string EXPIRED = "EXPIRED";
        public const string ACTIVE = "ACTIVE";
        public const string Blocked = "Blocked";
        /// <summary>
        /// BLANK holds the five-letter word itself, a non-empty text, so string.IsNullOrEmpty
        /// returns false for it.
        /// </summary>
        public const string BLANK = "BLANK";
    }

    /// <summary>
    /// Texts and keys of Validations, BasketProfilingVM.
    /// </summary>
    public static class Strings
    {
        // Validations
        public const string ScripIdLengthMessage = "Scrip id length";
        /// <summary>
        /// strMsgBox holds "Box" and strOrder below holds "Order": short words rather than full
        /// messages.
        /// </summary>
        public const string strMsgBox = "Box";
        public const string ValidScripId = "Valid scrip id";
        public const string EnterScripId = "Enter scrip id";
        public const string ScripCodeScripIdMisMatchErrorMsg = "Scrip code scrip id mis match error";
        public const string EnterValidLtm = "Enter valid ltm";
        public const string SelectFromDDBuySell = "Select from DD buy sell";
        public const string InvalidInputBuySell = "Invalid input buy sell";
        public const string EnterValidInput = "Enter valid input";
        public const string EnterValidPro = "Enter valid pro";
        public const string EnterValidDef = "Enter valid def";
        public const string EnterValidPtm = "Enter valid ptm";
        public const string EnterValidGsmLevels = "Enter valid gsm levels";
        public const string EnterValidAtp = "Enter valid atp";
        public const string EnterValidSmsLevels = "Enter valid sms levels";
        public const string EnterValidCtm = "Enter valid ctm";
        public const string EnterValidFreeze = "Enter valid freeze";
        public const string EnterValidAsmLevels = "Enter valid asm levels";
        public const string EnterValidIrpLevels = "Enter valid irp levels";
        public const string StrategyPasswordChangeOrderModificationErrorMessage = "Strategy password change order modification error";
        public const string strOrder = "Order";
        public const string StrategyPasswordChangeOrderCancellationErrorMessage = "Strategy password change order cancellation error";
        public const string StrategyPasswordChangeOrderSaleErrorMessage = "Strategy password change order sale error";
        public const string EnterValidModeOfLogin = "Enter valid mode of login";
        public const string EnterValidEQLogin = "Enter valid EQ login";
        public const string EnterValidCurrencyDerivativesLogin = "Enter valid currency derivatives login";
        public const string EnterValidCommodityLogin = "Enter valid commodity login";
        public const string EnterValidBowLogin = "Enter valid bow login";
        public const string EnterValidScripCode = "Enter valid scrip code";
        public const string ScripCodeLengthMessage = "Scrip code length";
        public const string ValidScripCode = "Valid scrip code";
        public const string EnterValidNumber = "Enter valid number";
        public const string EnterScripCode = "Enter scrip code";
        public const string strsOrderSlicing = "strsOrderSlicing";
        public const string ValidEQScripCode = "Valid EQ scrip code";
        public const string NotAllowedForAuctionScrips = "Not allowed for auction scrips";
        // BasketProfilingVM
        public const string duplicateKeyBasket = "duplicateKeyBasket";
        public const string overWriteBasket = "Over write basket";
        public const string information = "information";
        public const string basketCSVHeader = "basketCSVHeader";
        /// <summary>
        /// basketCSVBody has placeholders {0} to {6}, so string.Format needs seven arguments. With
        /// "1" through "7" it yields "Basket CSV body 1 2 3 4 5 6 7", while six arguments throw
        /// FormatException. The values are separated by spaces, not commas.
        /// </summary>
        public const string basketCSVBody = "Basket CSV body {0} {1} {2} {3} {4} {5} {6}";
        public const string successMessage = "Success";
        public const string basketWarning = "Basket warning";
        public const string WarningText1 = "Warning text1";
        public const string percentageError = "Percentage error";
        public const string editWeight = "editWeight";
        public const string scripError = "Scrip error";
        public const string editWeight1 = "editWeight1";
        public const string noBasketError = "No basket error";
        public const string prompt = "prompt";
        public const string selectAll = "Select all";
        public const string deselectAll = "Deselect all";
        /// <summary>
        /// uniqueKeyFormat takes two arguments: string.Format(uniqueKeyFormat, "B1", "X") gives
        /// "Unique key format B1 X". Fewer than two arguments throw FormatException.
        /// </summary>
        public const string uniqueKeyFormat = "Unique key format {0} {1}";
        /// <summary>
        /// The query has no WHERE clause, so it returns every row and every column of the Basket
        /// table. Column order follows the table's definition, and without ORDER BY, SQL does not
        /// guarantee the row order.
        /// </summary>
        public const string selectBasketQuery = "SELECT * FROM Basket";
        public const string aLLScrips = "A LL scrips";
        public const string marketStartupScripError = "Market startup scrip error";
        public const string basketSuggestedMinimumValue = "Basket suggested minimum value";
        public const string deleteBasket = "Delete basket";
        public const string deleted = "deleted";
        public const string basketCantDelete = "basketCantDelete";
        public const string selectBasketId = "Select basket id";
        public const string basketProfiling = "basketProfiling";
        public const string basketScripError = "Basket scrip error";
        public const string scripCount = "scripCount";
        public const string scripRemoveWarning = "Scrip remove warning";
        public const string scripWarning = "Scrip warning";
        public const string specialCharacterWarning = "Special character warning";
    }
}
