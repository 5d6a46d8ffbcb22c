/*
 * Defines plain data holders: a five-field Header, a LogOnStatus of flags, counts and limits, and
 * an institution authentication base class whose request and reply subclasses add a password, or a
 * reply code and request ID. BoltAppSettings is the root of a tree that XmlSerializer reads and
 * writes: it holds a WindowsPosition, which holds one object per window, and the BATCHORDER and
 * LOGONBOX classes each hold a WNDPOSITION whose rectangle is stored as four integer attributes.
 * INSTFilesettingsModel extends BaseViewModel and announces each property change by name. None of
 * these classes call one another; they only carry values, so any checking or ordering lives in the
 * code that fills them.
 */
using System.Xml.Serialization;
using System;
using System.Diagnostics;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Holds five numeric fields behind unrestricted getters and setters. Nothing here ties
    /// BodyLength to any body size or checks MessageType, so whatever code builds or reads these
    /// values must keep them consistent itself. A new instance starts with every field at zero.
    /// </summary>
    public class Header
    {
        /// <summary>
        /// Every backing field in these classes carries DebuggerBrowsable Never. That hides the
        /// field from the debugger's variable windows, so only the public property shows when an
        /// instance is inspected; it has no effect on runtime behaviour or serialization.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort slotNo;

        /// <summary>
        /// Filler and Filler1 are exposed like any other value; nothing here sets them, so they
        /// stay zero unless a caller assigns them.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort filler;

        /// <summary>
        /// BodyLength is unsigned, so a negative length cannot be stored; putting a long into it
        /// needs an explicit cast, which silently wraps in an unchecked context.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
         private uint bodyLength;

        /// <summary>
        /// MessageType is an unsigned 16-bit value, 0 to 65535; no list of accepted types is
        /// checked here.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort messageType;

        /// <summary>
        /// Filler1 is a signed short while Filler is an unsigned short, so copying one into the
        /// other needs a cast.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short filler1;

        /// <summary>
        /// The properties read and write their fields directly with no side effects, so setting
        /// them in any order gives the same result.
        /// </summary>
        public ushort SlotNo
        {
            get => slotNo;
            set => slotNo = value;
        }

        public ushort Filler
        {
            get => filler;
            set => filler = value;
        }

        public uint BodyLength
        {
            get => bodyLength;
            set => bodyLength = value;
        }

        public ushort MessageType
        {
            get => messageType;
            set => messageType = value;
        }

        public short Filler1
        {
            get => filler1;
            set => filler1 = value;
        }

    }

    /// <summary>
    /// Collects a logged-in flag, a ushort flag, several download counts and three double-valued
    /// limits as plain properties with no validation. Counts may therefore hold negative numbers,
    /// and limits may hold NaN or infinity if a caller assigns them. A fresh instance reads as not
    /// logged in, with every count and limit at zero.
    /// </summary>
    public class LogOnStatus
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private bool loggedIn;

        /// <summary>
        /// hflfFlag is a ushort rather than a bool, so it can hold more than two values; nothing
        /// here restricts it.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort hflfFlag;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int ordersDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int tradesDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int stopLossDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int retOrdersDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int retSLOrdersDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private  int grpWiseLimitsDwnldCount;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int tradeLimitsDwnldCount;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private double grossBuyLimit;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private double grossSellLimit;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private double netValue;

        /// <summary>
        /// The property isLoggedIn starts with a lower-case letter, unlike its neighbours, so any
        /// binding or reflection that looks it up by name must use that exact spelling.
        /// </summary>
        public bool isLoggedIn
        {
            get => loggedIn;
            set => loggedIn = value;
        }

        /// <summary>
        /// HFLFFLag is spelled with an upper-case L in FLag, and lookups by name must match that
        /// spelling exactly.
        /// </summary>
        public ushort HFLFFLag
        {
            get => hflfFlag;
            set => hflfFlag = value;
        }

        /// <summary>
        /// Each count property is a signed int whose setter stores whatever it is given;
        /// incrementing past int.MaxValue wraps to a negative number in the default unchecked
        /// context.
        /// </summary>
        public int OrdersDwnldCount
        {
            get => ordersDwnldCount;
            set => ordersDwnldCount = value;
        }

        public  int TradesDwnldCount
        {
            get => tradesDwnldCount;
            set => tradesDwnldCount = value;
        }

        public int StopLossDwnldCount
        {
            get => stopLossDwnldCount;
            set => stopLossDwnldCount = value;
        }

        public  int RetOrdersDwnldCount
        {
            get => retOrdersDwnldCount;
            set => retOrdersDwnldCount = value;
        }

        public int RetSLOrdersDwnldCount
        {
            get => retSLOrdersDwnldCount;
            set => retSLOrdersDwnldCount = value;
        }

        /// <summary>
        /// GrpWiseLimitsDwnldCount and TradeLimitsDwnldCount follow the same unchecked pattern as
        /// the other counts, and no setter adjusts any other field.
        /// </summary>
        public  int GrpWiseLimitsDwnldCount
        {
            get => grpWiseLimitsDwnldCount;
            set => grpWiseLimitsDwnldCount = value;
        }

        public int TradeLimitsDwnldCount
        {
            get => tradeLimitsDwnldCount;
            set => tradeLimitsDwnldCount = value;
        }

        /// <summary>
        /// GrossBuyLimit, GrossSellLimit and NetValue are doubles, so equality tests after
        /// arithmetic can miss by rounding; nothing here rounds or clamps them.
        /// </summary>
        public  double GrossBuyLimit
        {
            get => grossBuyLimit;
            set => grossBuyLimit = value;
        }

        public double GrossSellLimit
        {
            get => grossSellLimit;
            set => grossSellLimit = value;
        }

        public  double NetValue
        {
            get => netValue;
            set => netValue = value;
        }

    }

    /// <summary>
    /// Holds the identifiers shared by the request and reply types below, which derive from it and
    /// add their own fields, so a field added here appears in both.
    /// </summary>
    public class InstitutionAuthenticationModel
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint messageTag;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint member;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint traderID;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint instTraderID;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint instId;


        /// <summary>
        /// MessageTag and the four ID properties are unsigned ints with no validation; zero is the
        /// default for an unset value and cannot be told apart from an assigned zero.
        /// </summary>
        public uint MessageTag
        {
            get => messageTag;
            set => messageTag = value;
        }

        public uint Member
        {
            get => member;
            set => member = value;
        }

        public uint TraderID
        {
            get => traderID;
            set => traderID = value;
        }

        public  uint InstTraderID
        {
            get => instTraderID;
            set => instTraderID = value;
        }

        public uint InstId
        {
            get => instId;
            set => instId = value;
        }

    }

    /// <summary>
    /// Adds Password to the shared identifiers; the string is stored as assigned, including null or
    /// empty, with no trimming or length check.
    /// </summary>
    public class InstitutionAuthenticationRequestModel : InstitutionAuthenticationModel
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string password;

        /// <summary>
        /// The getter returns the same string reference that was assigned; strings are immutable,
        /// so callers cannot change the stored value through that reference.
        /// </summary>
        public string Password
        {
            get => password;
            set => password = value;
        }
    }

    /// <summary>
    /// Adds ReplyCode and RequestID to the shared identifiers. ReplyCode is signed, so negative
    /// codes can be stored; nothing here interprets its values, and RequestID stays null until
    /// assigned.
    /// </summary>
    public class InstitutionAuthenticationReplyModel : InstitutionAuthenticationModel
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int replyCode;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string requestID;


        public int ReplyCode
        {
            get => replyCode;
            set => replyCode = value;
        }

        public string RequestID
        {
            get => requestID;
            set => requestID = value;
        }
    }


    /// <summary>
    /// Root of the XML settings document. XmlRoot with an empty namespace makes XmlSerializer read
    /// and write a root element named BoltAppSettings in no namespace, and IsNullable false means a
    /// null root is not written as an xsi:nil element. AnonymousType keeps the type from being
    /// exported as a named schema type.
    /// </summary>
    [XmlType(AnonymousType = true)]
    [XmlRoot(Namespace = "", IsNullable = false)]
    public class BoltAppSettings
    {

        /// <summary>
        /// Holds the single WindowsPosition child. It stays null until assigned or filled by
        /// deserialization, so code that reads window positions must check it before descending.
        /// </summary>
        private BoltAppSettingsWindowsPosition windowsPosition;

        /// <summary>
        /// Under default XmlSerializer rules the element name is the property name,
        /// WindowsPosition. Renaming this property changes the XML element, and existing files
        /// would then deserialize with this left null.
        /// </summary>
        public BoltAppSettingsWindowsPosition WindowsPosition
        {
            get
            {
                return this.windowsPosition;
            }
            set
            {
                this.windowsPosition = value;
            }
        }
    }

    /// <summary>
    /// Settings model whose setters each store the new value and then call NotifyPropertyChanged
    /// with the property's name. Because no setter compares the old and new values first, assigning
    /// the current value still sends a notification.
    /// </summary>
    public class INSTFilesettingsModel : BaseViewModel
    {
        /// <summary>
        /// The four short fields accept any value from -32768 to 32767; no range check is made
        /// here.
        /// </summary>
        private short brokerMasterDailyUpload;

        private short autoReportGenIntervalTime;

        private short dealerReferenceID;

        private short parentFileUploadMethod;

        /// <summary>
        /// AutoRecallTimer is an int rather than a short, and its unit is not fixed by this class.
        /// </summary>
        private int autoRecallTimer;

        /// <summary>
        /// Both path fields start null and are stored exactly as assigned, with no existence check,
        /// normalisation or handling of trailing separators.
        /// </summary>
        private string inputFilePath;

        private string outputFilePath;

        public short BrokerMasterDailyUpload
        {
            get
            {
                return this.brokerMasterDailyUpload;
            }
            set
            {
                // The field is written before the notification, so a handler that reads
                // BrokerMasterDailyUpload while handling it sees the new value.
                this.brokerMasterDailyUpload = value;
                // The literal is passed as-is and must match the property name, so it has to be
                // changed together with any rename of the property; the other setters follow the
                // same rule.
                this.NotifyPropertyChanged("BrokerMasterDailyUpload");
            }
        }

        public short AutoReportGenIntervalTime
        {
            get
            {
                return this.autoReportGenIntervalTime;
            }
            set
            {
                this.autoReportGenIntervalTime = value;
                this.NotifyPropertyChanged("AutoReportGenIntervalTime");
            }
        }


        public short DealerReferenceID
        {
            get
            {
                return this.dealerReferenceID;
            }
            set
            {
                this.dealerReferenceID = value;
                this.NotifyPropertyChanged("DealerReferenceID");
            }
        }


        public short ParentFileUploadMethod
        {
            get
            {
                return this.parentFileUploadMethod;
            }
            set
            {
                this.parentFileUploadMethod = value;
                this.NotifyPropertyChanged("ParentFileUploadMethod");
            }
        }


        /// <summary>
        /// A change to AutoRecallTimer only stores and announces the new number; this class starts
        /// or resets no timer.
        /// </summary>
        public int AutoRecallTimer
        {
            get
            {
                return this.autoRecallTimer;
            }
            set
            {
                this.autoRecallTimer = value;
                this.NotifyPropertyChanged("AutoRecallTimer");
            }
        }


        /// <summary>
        /// InputFilePath and OutputFilePath are independent, and nothing stops them from being
        /// equal.
        /// </summary>
        public string InputFilePath
        {
            get
            {
                return this.inputFilePath;
            }
            set
            {
                this.inputFilePath = value;
                this.NotifyPropertyChanged("InputFilePath");
            }
        }


        public string OutputFilePath
        {
            get
            {
                return this.outputFilePath;
            }
            set
            {
                this.outputFilePath = value;
                this.NotifyPropertyChanged("OutputFilePath");
            }
        }
    }

    /// <summary>
    /// Holds one child object per saved window, each a distinct nested class, plus a WNDPOSITION
    /// child of its own. Every child starts null. XmlSerializer omits null children when writing
    /// and leaves a child null when its element is missing on reading, so any lookup must
    /// null-check before reading coordinates.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPosition
    {

        /// <summary>
        /// Each field here backs one property below. The property names, mostly upper-case, become
        /// the XML element names, so a property's spelling must match the saved file.
        /// </summary>
        private BoltAppSettingsWindowsPositionBATCHORDER batchOrder;

        private BoltAppSettingsWindowsPositionLOGONBOX logonBox;

        private BoltAppSettingsWindowsPositionDebtInfoWindow debtInfoWindow;

        private BoltAppSettingsWindowsPositionTIMEBOX timeBox;

        private BoltAppSettingsWindowsPositionOPTIONCHAIN optionChain;

        private BoltAppSettingsWindowsPositionOIDLG oiDlg;

        private BoltAppSettingsWindowsPositionCHGPASSWORD chgPassword;

        private BoltAppSettingsWindowsPositionSETTINGS settings;

        private BoltAppSettingsWindowsPositionTRADERPASSWORDRESET traderPasswordReset;

        private BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISE netPositionClientWise;

        private BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISE netPositionScripWise;

        /// <summary>
        /// This WNDPOSITION sits directly under WindowsPosition beside the per-window children and
        /// is a different type from the WNDPOSITION that each window class holds.
        /// </summary>
        private BoltAppSettingsWindowsPositionWNDPOSITION wndPosition;

        private BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILS netPositionScripWiseDetails;

        private BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILS netPositionClientWiseDetails;

        private BoltAppSettingsWindowsPositionBasketProfile basketProfile;

        private BoltAppSettingsWindowsPositionBasketEntry basketEntry;

        private BoltAppSettingsWindowsPositionCPosition cPosition;

        private BoltAppSettingsWindowsPositionDlgOddGrab dlgOddGrab;

        private BoltAppSettingsWindowsPositionAUCBATCHENTRY aucBatchEntry;

        private BoltAppSettingsWindowsPositionPENDAUCOFF pendAucOff;

        private BoltAppSettingsWindowsPositionOFFERENTRY offerEntry;

        private BoltAppSettingsWindowsPositionScripHelp scripHelp;

        private BoltAppSettingsWindowsPositionScrpHelpCorpAction scrpHelpCorpAction;

        private BoltAppSettingsWindowsPositionNEWSCRIPPROFILE newScripProfile;

        private BoltAppSettingsWindowsPositionMPosition mPosition;

        private BoltAppSettingsWindowsPositionNCATEGORY nCategory;

        private BoltAppSettingsWindowsPositionTradesInfo tradesInfo;

        private BoltAppSettingsWindowsPositionRetSLOrders retSLOrders;

        private BoltAppSettingsWindowsPositionNEWSTOPLOSS newStopLoss;

        private BoltAppSettingsWindowsPositionSOrderEntry sOrderEntry;

        private BoltAppSettingsWindowsPositionFastOrderEntry fastOrderEntry;

        private BoltAppSettingsWindowsPositionBulkPriceWindow bulkPriceWindow;

        private BoltAppSettingsWindowsPositionExecutedOrders executedOrders;

        private BoltAppSettingsWindowsPositionOpenInterest openInterest;

        private BoltAppSettingsWindowsPositionSession session;

        private BoltAppSettingsWindowsPositionReturnedOrders returnedOrders;

        private BoltAppSettingsWindowsPositionOUP oup;

        private BoltAppSettingsWindowsPositionPendingOrders pendingOrders;

        private BoltAppSettingsWindowsPositionOrderEntry orderEntry;

        private BoltAppSettingsWindowsPositionQUOTEMAKER quoteMaker;

        private BoltAppSettingsWindowsPositionFASTOECONFIG fastOEConfig;

        private BoltAppSettingsWindowsPositionClientProfile clientProfile;

        private BoltAppSettingsWindowsPositionAdvScripDetails advScripDetails;

        private BoltAppSettingsWindowsPositionAdvFontScripDetails advFontScripDetails;

        private BoltAppSettingsWindowsPositionScripDetails scripDetails;

        private BoltAppSettingsWindowsPositionClassicTouchLine classicTouchLine;

        private BoltAppSettingsWindowsPositionIndex index;

        private BoltAppSettingsWindowsPositionCommMsgWindow commMsgWindow;

        private BoltAppSettingsWindowsPositionSMTPEmailProfiling smtpEmailProfiling;

        /// <summary>
        /// The field named zalvitroData backs the BSEDATA property; serialization uses the property
        /// name, so the element is BSEDATA whatever the field is called.
        /// </summary>
        private BoltAppSettingsWindowsPositionBSEDATA zalvitroData;

        private BoltAppSettingsWindowsPositionMSGAFTERLOGIN msgAfterLogin;

        private BoltAppSettingsWindowsPositionAlert alert;

        private BoltAppSettingsWindowsPositionKEYWARNING keyWarning;

        private BoltAppSettingsWindowsPositionWINDOWINFO windowInfo;

        private BoltAppSettingsWindowsPositionNPDETAILS npDetails;

        private BoltAppSettingsWindowsPositionCLIENTWARNING clientWarning;

        private BoltAppSettingsWindowsPositionCOLUMNPROFILE columnProfile;

        private BoltAppSettingsWindowsPositionTrdWarn trdWarn;

        private BoltAppSettingsWindowsPositionCONFIGURATIONSETTINGS configurationSettings;

        private BoltAppSettingsWindowsPositionADMINTRADEVIEW adminTradeView;

        private BoltAppSettingsWindowsPositionONLINETRADEFEED onlineTradeFeed;

        private BoltAppSettingsWindowsPositionCUSTCOLSAVE custColSave;

        /// <summary>
        /// Each property below simply returns or replaces its field, with no copying or validation;
        /// assigning null drops that window's element from the next serialized output.
        /// </summary>
        public BoltAppSettingsWindowsPositionBATCHORDER BATCHORDER
        {
            get
            {
                return this.batchOrder;
            }
            set
            {
                this.batchOrder = value;
            }
        }

        public BoltAppSettingsWindowsPositionLOGONBOX LOGONBOX
        {
            get
            {
                return this.logonBox;
            }
            set
            {
                this.logonBox = value;
            }
        }

        public BoltAppSettingsWindowsPositionDebtInfoWindow DebtInfoWindow
        {
            get
            {
                return this.debtInfoWindow;
            }
            set
            {
                this.debtInfoWindow = value;
            }
        }

        public BoltAppSettingsWindowsPositionTIMEBOX TIMEBOX
        {
            get
            {
                return this.timeBox;
            }
            set
            {
                this.timeBox = value;
            }
        }

        public BoltAppSettingsWindowsPositionOPTIONCHAIN OPTIONCHAIN
        {
            get
            {
                return this.optionChain;
            }
            set
            {
                this.optionChain = value;
            }
        }

        public BoltAppSettingsWindowsPositionOIDLG OIDLG
        {
            get
            {
                return this.oiDlg;
            }
            set
            {
                this.oiDlg = value;
            }
        }

        public BoltAppSettingsWindowsPositionCHGPASSWORD CHGPASSWORD
        {
            get
            {
                return this.chgPassword;
            }
            set
            {
                this.chgPassword = value;
            }
        }

        public BoltAppSettingsWindowsPositionSETTINGS SETTINGS
        {
            get
            {
                return this.settings;
            }
            set
            {
                this.settings = value;
            }
        }

        public BoltAppSettingsWindowsPositionTRADERPASSWORDRESET TRADERPASSWORDRESET
        {
            get
            {
                return this.traderPasswordReset;
            }
            set
            {
                this.traderPasswordReset = value;
            }
        }

        public BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISE NETPOSITIONCLIENTWISE
        {
            get
            {
                return this.netPositionClientWise;
            }
            set
            {
                this.netPositionClientWise = value;
            }
        }

        public BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISE NETPOSITIONSCRIPWISE
        {
            get
            {
                return this.netPositionScripWise;
            }
            set
            {
                this.netPositionScripWise = value;
            }
        }

        public BoltAppSettingsWindowsPositionWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.wndPosition;
            }
            set
            {
                this.wndPosition = value;
            }
        }

        public BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILS NETPOSITIONSCRIPWISEDETAILS
        {
            get
            {
                return this.netPositionScripWiseDetails;
            }
            set
            {
                this.netPositionScripWiseDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILS NETPOSITIONCLIENTWISEDETAILS
        {
            get
            {
                return this.netPositionClientWiseDetails;
            }
            set
            {
                this.netPositionClientWiseDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionBasketProfile BasketProfile
        {
            get
            {
                return this.basketProfile;
            }
            set
            {
                this.basketProfile = value;
            }
        }

        public BoltAppSettingsWindowsPositionBasketEntry BasketEntry
        {
            get
            {
                return this.basketEntry;
            }
            set
            {
                this.basketEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionCPosition CPosition
        {
            get
            {
                return this.cPosition;
            }
            set
            {
                this.cPosition = value;
            }
        }

        public BoltAppSettingsWindowsPositionDlgOddGrab DlgOddGrab
        {
            get
            {
                return this.dlgOddGrab;
            }
            set
            {
                this.dlgOddGrab = value;
            }
        }

        public BoltAppSettingsWindowsPositionAUCBATCHENTRY AUCBATCHENTRY
        {
            get
            {
                return this.aucBatchEntry;
            }
            set
            {
                this.aucBatchEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionPENDAUCOFF PENDAUCOFF
        {
            get
            {
                return this.pendAucOff;
            }
            set
            {
                this.pendAucOff = value;
            }
        }

        public BoltAppSettingsWindowsPositionOFFERENTRY OFFERENTRY
        {
            get
            {
                return this.offerEntry;
            }
            set
            {
                this.offerEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionScripHelp ScripHelp
        {
            get
            {
                return this.scripHelp;
            }
            set
            {
                this.scripHelp = value;
            }
        }



        public BoltAppSettingsWindowsPositionScrpHelpCorpAction ScrpHelpCorpAction
        {
            get
            {
                return this.scrpHelpCorpAction;
            }
            set
            {
                this.scrpHelpCorpAction = value;
            }
        }

        public BoltAppSettingsWindowsPositionNEWSCRIPPROFILE NEWSCRIPPROFILE
        {
            get
            {
                return this.newScripProfile;
            }
            set
            {
                this.newScripProfile = value;
            }
        }

        public BoltAppSettingsWindowsPositionMPosition MPosition
        {
            get
            {
                return this.mPosition;
            }
            set
            {
                this.mPosition = value;
            }
        }

        public BoltAppSettingsWindowsPositionNCATEGORY NCATEGORY
        {
            get
            {
                return this.nCategory;
            }
            set
            {
                this.nCategory = value;
            }
        }

        public BoltAppSettingsWindowsPositionTradesInfo TradesInfo
        {
            get
            {
                return this.tradesInfo;
            }
            set
            {
                this.tradesInfo = value;
            }
        }

        public BoltAppSettingsWindowsPositionRetSLOrders RetSLOrders
        {
            get
            {
                return this.retSLOrders;
            }
            set
            {
                this.retSLOrders = value;
            }
        }

        public BoltAppSettingsWindowsPositionNEWSTOPLOSS NEWSTOPLOSS
        {
            get
            {
                return this.newStopLoss;
            }
            set
            {
                this.newStopLoss = value;
            }
        }

        public BoltAppSettingsWindowsPositionSOrderEntry SOrderEntry
        {
            get
            {
                return this.sOrderEntry;
            }
            set
            {
                this.sOrderEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionFastOrderEntry FastOrderEntry
        {
            get
            {
                return this.fastOrderEntry;
            }
            set
            {
                this.fastOrderEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionBulkPriceWindow BulkPriceWindow
        {
            get
            {
                return this.bulkPriceWindow;
            }
            set
            {
                this.bulkPriceWindow = value;
            }
        }

        public BoltAppSettingsWindowsPositionExecutedOrders ExecutedOrders
        {
            get
            {
                return this.executedOrders;
            }
            set
            {
                this.executedOrders = value;
            }
        }

        public BoltAppSettingsWindowsPositionOpenInterest OpenInterest
        {
            get
            {
                return this.openInterest;
            }
            set
            {
                this.openInterest = value;
            }
        }

        public BoltAppSettingsWindowsPositionSession Session
        {
            get
            {
                return this.session;
            }
            set
            {
                this.session = value;
            }
        }

        public BoltAppSettingsWindowsPositionReturnedOrders ReturnedOrders
        {
            get
            {
                return this.returnedOrders;
            }
            set
            {
                this.returnedOrders = value;
            }
        }

        public BoltAppSettingsWindowsPositionOUP OUP
        {
            get
            {
                return this.oup;
            }
            set
            {
                this.oup = value;
            }
        }

        public BoltAppSettingsWindowsPositionPendingOrders PendingOrders
        {
            get
            {
                return this.pendingOrders;
            }
            set
            {
                this.pendingOrders = value;
            }
        }

        public BoltAppSettingsWindowsPositionOrderEntry OrderEntry
        {
            get
            {
                return this.orderEntry;
            }
            set
            {
                this.orderEntry = value;
            }
        }

        public BoltAppSettingsWindowsPositionQUOTEMAKER QUOTEMAKER
        {
            get
            {
                return this.quoteMaker;
            }
            set
            {
                this.quoteMaker = value;
            }
        }

        public BoltAppSettingsWindowsPositionFASTOECONFIG FASTOECONFIG
        {
            get
            {
                return this.fastOEConfig;
            }
            set
            {
                this.fastOEConfig = value;
            }
        }

        public BoltAppSettingsWindowsPositionClientProfile ClientProfile
        {
            get
            {
                return this.clientProfile;
            }
            set
            {
                this.clientProfile = value;
            }
        }

        public BoltAppSettingsWindowsPositionAdvScripDetails AdvScripDetails
        {
            get
            {
                return this.advScripDetails;
            }
            set
            {
                this.advScripDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionAdvFontScripDetails AdvFontScripDetails
        {
            get
            {
                return this.advFontScripDetails;
            }
            set
            {
                this.advFontScripDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionScripDetails ScripDetails
        {
            get
            {
                return this.scripDetails;
            }
            set
            {
                this.scripDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionClassicTouchLine ClassicTouchLine
        {
            get
            {
                return this.classicTouchLine;
            }
            set
            {
                this.classicTouchLine = value;
            }
        }

        /// <summary>
        /// The property named Index is an ordinary property; it does not make this class indexable.
        /// </summary>
        public BoltAppSettingsWindowsPositionIndex Index
        {
            get
            {
                return this.index;
            }
            set
            {
                this.index = value;
            }
        }

        public BoltAppSettingsWindowsPositionCommMsgWindow CommMsgWindow
        {
            get
            {
                return this.commMsgWindow;
            }
            set
            {
                this.commMsgWindow = value;
            }
        }

        public BoltAppSettingsWindowsPositionSMTPEmailProfiling SMTPEmailProfiling
        {
            get
            {
                return this.smtpEmailProfiling;
            }
            set
            {
                this.smtpEmailProfiling = value;
            }
        }

        public BoltAppSettingsWindowsPositionBSEDATA BSEDATA
        {
            get
            {
                return this.zalvitroData;
            }
            set
            {
                this.zalvitroData = value;
            }
        }

        public BoltAppSettingsWindowsPositionMSGAFTERLOGIN MSGAFTERLOGIN
        {
            get
            {
                return this.msgAfterLogin;
            }
            set
            {
                this.msgAfterLogin = value;
            }
        }

        public BoltAppSettingsWindowsPositionAlert Alert
        {
            get
            {
                return this.alert;
            }
            set
            {
                this.alert = value;
            }
        }

        public BoltAppSettingsWindowsPositionKEYWARNING KEYWARNING
        {
            get
            {
                return this.keyWarning;
            }
            set
            {
                this.keyWarning = value;
            }
        }

        public BoltAppSettingsWindowsPositionWINDOWINFO WINDOWINFO
        {
            get
            {
                return this.windowInfo;
            }
            set
            {
                this.windowInfo = value;
            }
        }

        public BoltAppSettingsWindowsPositionNPDETAILS NPDETAILS
        {
            get
            {
                return this.npDetails;
            }
            set
            {
                this.npDetails = value;
            }
        }

        public BoltAppSettingsWindowsPositionCLIENTWARNING CLIENTWARNING
        {
            get
            {
                return this.clientWarning;
            }
            set
            {
                this.clientWarning = value;
            }
        }

        public BoltAppSettingsWindowsPositionCOLUMNPROFILE COLUMNPROFILE
        {
            get
            {
                return this.columnProfile;
            }
            set
            {
                this.columnProfile = value;
            }
        }

        public BoltAppSettingsWindowsPositionTrdWarn TrdWarn
        {
            get
            {
                return this.trdWarn;
            }
            set
            {
                this.trdWarn = value;
            }
        }

        public BoltAppSettingsWindowsPositionCONFIGURATIONSETTINGS CONFIGURATIONSETTINGS
        {
            get
            {
                return this.configurationSettings;
            }
            set
            {
                this.configurationSettings = value;
            }
        }

        public BoltAppSettingsWindowsPositionADMINTRADEVIEW ADMINTRADEVIEW
        {
            get
            {
                return this.adminTradeView;
            }
            set
            {
                this.adminTradeView = value;
            }
        }

        public BoltAppSettingsWindowsPositionONLINETRADEFEED ONLINETRADEFEED
        {
            get
            {
                return this.onlineTradeFeed;
            }
            set
            {
                this.onlineTradeFeed = value;
            }
        }

        /// <summary>
        /// Unlike the others, this is an expression-bodied property named CUSTCOLSAVEField. By
        /// default XmlSerializer writes it as an element with that exact name, so the XML must use
        /// CUSTCOLSAVEField and not CUSTCOLSAVE for the value to load.
        /// </summary>
        public BoltAppSettingsWindowsPositionCUSTCOLSAVE CUSTCOLSAVEField { get => custColSave; set => custColSave = value; }
    }

    /// <summary>
    /// Wraps the saved rectangle for one window in a WNDPOSITION element; LOGONBOX below repeats
    /// the same wrapper-plus-rectangle pattern.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBATCHORDER
    {

        /// <summary>
        /// Null until assigned or read from XML; a BATCHORDER element with no WNDPOSITION child
        /// leaves it null.
        /// </summary>
        private BoltAppSettingsWindowsPositionBATCHORDERWNDPOSITION wndPosition;

        public BoltAppSettingsWindowsPositionBATCHORDERWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.wndPosition;
            }
            set
            {
                this.wndPosition = value;
            }
        }
    }

    /// <summary>
    /// Stores a rectangle as four int attributes on the WNDPOSITION element. For example, Left="10"
    /// Top="20" Right="410" Down="320" reads into left 10, top 20, right 410 and down 320. No
    /// relation between the edges is enforced, so Right may be less than Left. A missing attribute
    /// leaves its field at 0, and non-integer text makes XmlSerializer throw
    /// InvalidOperationException.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBATCHORDERWNDPOSITION
    {

        /// <summary>
        /// The backing fields default to 0, both for a new instance and for a rectangle whose
        /// element gives only some attributes.
        /// </summary>
        private int left;

        private int top;

        private int right;

        private int down;

        /// <summary>
        /// XmlAttribute makes Left an attribute of WNDPOSITION rather than a child element.
        /// Removing it would change the file format and leave existing attribute values unread, so
        /// they would come back as 0.
        /// </summary>
        [XmlAttribute]
        public int Left
        {
            get
            {
                return this.left;
            }
            set
            {
                this.left = value;
            }
        }

        /// <summary>
        /// Top pairs with Down for the vertical extent; both are stored as written, and nothing
        /// swaps them if Top is greater.
        /// </summary>
        [XmlAttribute]
        public int Top
        {
            get
            {
                return this.top;
            }
            set
            {
                this.top = value;
            }
        }

        [XmlAttribute]
        public int Right
        {
            get
            {
                return this.right;
            }
            set
            {
                this.right = value;
            }
        }

        /// <summary>
        /// The bottom edge is named Down, not Bottom, so the attribute in the XML must be named
        /// Down for this value to load.
        /// </summary>
        [XmlAttribute]
        public int Down
        {
            get
            {
                return this.down;
            }
            set
            {
                this.down = value;
            }
        }
    }

    /// <summary>
    /// Has the same shape as BATCHORDER but its own rectangle type, so the two cannot be assigned
    /// to each other even though both wrap a WNDPOSITION element.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionLOGONBOX
    {

        private BoltAppSettingsWindowsPositionLOGONBOXWNDPOSITION wndPosition;

        /// <summary>
        /// Maps to the WNDPOSITION element inside LOGONBOX and is null when that element is absent.
        /// </summary>
        public BoltAppSettingsWindowsPositionLOGONBOXWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.wndPosition;
            }
            set
            {
                this.wndPosition = value;
            }
        }
    }

}
