/*
 * Holds one process-wide set of session values for the front end: login and connection flags,
 * trader and member identities, terminal modes, trend colours and shared defaults. Callers reach
 * it through GETInstance, which builds the single object on the first read and hands back that
 * same object afterwards. Some properties store their values on that shared object rather than on
 * the object they are called on, and several members are static, so every part of the program sees
 * one copy. Two setters do more than store: the institution menu flag raises a static event, and
 * setting the institution server flag to false restarts the automatic institution request.
 */
namespace MarketWatch.Shared
{
    using System;
    using System.Threading;
    using System.Windows;
    using System.Windows.Media;
    using System.Windows.Threading;

    /// <summary>
    /// Serialization covers only instance fields; the static properties, the static event, the
    /// shared instance reference and the static wait handle are left out, so a deserialized copy
    /// does not restore them.
    /// </summary>
    [Serializable]
    public class SessionData
    {
        public string VersionNo { get; set; }
        /// <summary>
        /// Static, so this and the other static flags belong to the type and keep one value
        /// whichever object is used to reach them.
        /// </summary>
        public static bool IsUserSliceFileRead { get; set; } = false;
        public static int AuctionScripCode { get; set; }
        public static bool IsMoveToCMFCheckedGlobal { get; set; } = false;
        public static bool IsSPRVisible { get; set; } = false;
        public static string LeasedLineORInternetString { get; set; }
        public static string InstLeasedLineORInternetString { get; set; }
        public static string LeasedLineORInternet { get; set; }
        public static string settingConnectionMode { get; set; }
        public string boltProVersion { get; set; }
        // INST querry parameters
        public string IntgerDate { get; set; }
        public string IntgerDateForDisplay { get; set; }
        public string SenderLocationId { get; set; }
        public string InstTraderPrevLogin { get; set; }
        public string lastSelectedWindow { get; set; } = b.wn.싩싖();
        public string FileName { get; set; }
        private uint traderId;
        /// <summary>
        /// Reads and writes go to the shared instance, not to this object, so an object of a
        /// derived class sees the same trader id; the accessor throws NullReferenceException if
        /// GETInstance has not created that instance yet.
        /// </summary>
        public uint TraderId { get => instance.traderId; set => instance.traderId = value; }
        public uint SessionId_i { get; set; } = 0;
        public uint SESSIONID_MULTIPLIER { get; set; }
        public string UpTrendColorGlobal { get; set; }
        public string DownTrendColorGlobal { get; set; }
        // Kept boxed, so that the class loads where WPF's Color type can't (Mono).
        private object upTrendHexa;
        private object downTrendHexa;
        /// <summary>
        /// The boxed field is null until it is first set, so the getter returns default(Color)
        /// until then; like TraderId, it goes through the shared instance.
        /// </summary>
        public Color UpTrendHexa { get => (Color)(instance.upTrendHexa ?? default(Color)); set => instance.upTrendHexa = value; }
        public Color DownTrendHexa { get => (Color)(instance.downTrendHexa ?? default(Color)); set => instance.downTrendHexa = value; }
        public int InstSFTPTime { get; set; }
        public uint LakhInPaise { get; set; } = 1000000000;

        public string NextBulletinPoint { get; set; }
        public uint RequestTraderId { get; set; } = 0;
        public string DecryptedPassword { get; set; }
        public string BowDecryptedPassword { get; set; }
        public string GstrTransactionPwd { get; set; }
        public bool CustomInstTimer { get; set; } = false;
        public bool DealerINST_PDdone { get; set; } = false;
        public bool IsReconnectSuccessfulDone { get; set; } = false;
        public string SettlementNo { get; set; }
        public string SettlementNoTPluseOne { get; set; }
        public bool IsEqConnected { get; set; }
        public bool IsTimeBasedSlicingThreadCreated { get; set; }
        public bool IsCOMConnected { get; set; }
        public bool IsCurrConnected { get; set; }
        public bool PersonalReplyReceived { get; set; }
        public bool EndofdownloadReceived { get; set; }
        //INST AUTO IIN REQUEST
        public int AutoInstRequestCount { get; set; } = 0;
        public int DefaultStartValue = 1;
        //DEFAULT USER ROLE FOR OPERATION VIEW
        public string Role { get; set; }
        public string NewRole { get; set; }
        public int SegmentIndex { get; set; }
        public int RequestedMessage { get; set; }
        public string passwordreset { get; set; }
        public int DefaultMaxValue = 12;
        public bool IsInstTerminal { get; set; }
        public bool IsBowTerminal { get; set; }
        private bool isInstMenuVisisble;
        /// <summary>Screens that follow the institution menu refresh through OnInstitutionMenuVisisbleChange.</summary>
        public bool IsInstMenuVisisble { get => isInstMenuVisisble; set { isInstMenuVisisble = value; OnInstitutionMenuVisisbleChange?.Invoke(); } }
        /// <summary>
        /// Static, so handlers subscribe once for the type; the setter above raises it on every
        /// assignment, even one that keeps the same value, and runs the handlers on the setting
        /// thread before returning.
        /// </summary>
        public static event Action OnInstitutionMenuVisisbleChange;
        public ushort IsPeerConnected { get; set; } = 0;
        public bool IsGracefullLoggedOff { get; set; }
        public DateTime TodaysDateTime { get; set; }
        /// <summary>
        /// Static fields, not properties, so any code can reassign them and the new value is seen
        /// everywhere.
        /// </summary>
        public static string DefaultText = b.wn.싩싛();
        public static decimal DefaultMultiplier = 1.2M;
        public bool IsOrderSlicingCompleted { get; set; } = false;
        public bool IsSelfRegistered { get; set; } = false;
        public bool ispersonaldownloadwindowclose { get; set; } = false;
        public string ShortName { get; set; }
        public string SebiRegNo { get; set; }
        private uint memberId;
        /// <summary>
        /// Backed by the shared instance like TraderId; DealerId and EmpanelBrokerId follow the
        /// same pattern.
        /// </summary>
        public uint MemberId { get => instance.memberId; set => instance.memberId = value; }
        public bool IsInstSocketConnected { get; set; } = false;
        public bool IsInstLoginRequestSent { get; set; } = false;
        public bool IsScocketConnected { get; set; } = false;
        public int MaxMessageTag { get; set; }
        public int MaxTimeBasedMessageTag { get; set; }
        public string SelectedTouchLineScripID { get; set; }
        /// <summary>The index codes of the SENSEX (the indices broadcast sends it as code 1) and BANKEX.</summary>
        public int SensexTokenNo { get; set; } = 1;
        public int BankexTokenNo { get; set; }
        /// <summary>Set when the password-expiry step of an institution login is done.</summary>
        public static AutoResetEvent PasswordExpiryMessageSent = new AutoResetEvent(false);
        public long SelectedTouchLineScripCode { get; set; }
        public int InstId { get; set; }
        public string InstName { get; set; }
        private int dealerId;
        public int DealerId { get => instance.dealerId; set => instance.dealerId = value; }
        public bool IsGraceLoggedIn { get; set; } = false;
        public bool IsZalvitroTerminal { get; set; } = false;
        public string InternalID { get; set; }
        private int empanelBrokerId;
        public int EmpanelBrokerId { get => instance.empanelBrokerId; set => instance.empanelBrokerId = value; }
        public bool IsBowAllowed { get; set; } = false;
        public bool isIndicativeIndicesFileAvlFlag { get; set; } = false;
        public string IsAD2TRFormat { get; set; } = b.wn.쌋쌀();
        public bool IsAD2TRWritten { get; set; } = false;
        public string UpdateTimeinAd2TRflag { get; set; }
        public string UpdateAuctionTradeinAd2TRflag { get; set; }
        public string Hideshowselection { get; set; }
        public bool IsAuctionLogin { get; set; } = false;
        public bool IsRefreshClickButtobOnNOE { get; set; } = false;
        public bool IsLoggedIN { get; set; } = false;
        public bool IsProxy { get; set; } = false;
        public bool IsINSTLoggedIN { get; set; } = false;
        public bool IsBOWLoggedIN { get; set; } = false;
        public long TouchlineMarketWatchID { get; set; } = 0;
        public long ParentTouchlineMarketWatchID { get; set; } = 1003;
        public long SplitTouchlineMarketWatchID { get; set; } = 1004;
        /// <summary>
        /// Set once by GETInstance and never cleared in this class, so the first object created
        /// lasts for the rest of the process.
        /// </summary>
        private static SessionData instance;
        public bool IsInstConnectedAfterLogin { get; set; } = false;
        public bool IsInstPD_Completed { get; set; } = false;
        private string currentDirectory;
        /// <summary>
        /// Every read copies Environment.CurrentDirectory into the shared field and returns it, so
        /// the value follows later changes of the working directory; there is no setter.
        /// </summary>
        public string CurrentDirectory { get => instance.currentDirectory = System.Environment.CurrentDirectory; }
        public bool IsCURChecked { get; set; } = false;
        public bool IsCOMChecked { get; set; } = false;
        public bool IsEQXChecked { get; set; } = false;
        public string IsOTPBYPASS { get; set; }
        public bool IsBcastEqChecked { get; set; }
        public bool IsBcasDerChecked { get; set; }
        public bool IsBcastCurChecked { get; set; }
        public bool AllowOnlineTradeProcessingAfterPD { get; set; } = false;
        public bool BrokerMasterUpload { get; set; }
        public bool SkipBow { get; set; } = false;
        private bool isInstServerConnected;

        /// <summary>
        /// The constructor is protected (the other names of the session derive from this class), so
        /// GETInstance is the only way to get an object.
        /// SESSIONID_MULTIPLIER is set to 100000 for that object.
        /// </summary>
        protected SessionData()
        {
            SESSIONID_MULTIPLIER = 100000;
        }

        /// <summary>
        /// Creates the object on the first read, while instance is still null, and returns that
        /// same reference on every later read.
        /// </summary>
        public static SessionData GETInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new SessionData();
                }
                return instance;
            }
        }

        public bool IsInstServerConnected
        {
            set
            {
                isInstServerConnected = value;
                // Only false acts: it restarts the automatic institution request and re-enables
                // the instruction acknowledgement screen; assigning false again repeats both
                // calls, while true just stores the flag.
                if (value == false)
                {
                    //자동 리퀘스트 재시작
                    CommonFrontEnd.Common.CommonFunctions.IntiateAutoInstRequest();
                    CommonFrontEnd.ViewModel.Institution.InstitutionInstructionListAcknowledgeViewModel.GetInstance.IsEnableInstructionAcknowledgeScreen = true;
                }
            }
            get => isInstServerConnected;
        }

        /// <summary>
        /// Handles a dispatcher unhandled exception despite its name: it logs the exception through
        /// ExceptionUtility, then shows a modal error box with the hand icon, which blocks until
        /// the user presses OK.
        /// </summary>
        private void GridView_ColumnHeaderDragStarted(object sender, DispatcherUnhandledExceptionEventArgs e)
        {
            string strErrrorMSg = string.Format(b.wn.싩쌅(), e.Exception.Message);
            CommonFrontEnd.Common.ExceptionUtility.LogError(e.Exception, -1, b.wn.슱());
            System.Windows.MessageBox.Show(b.wn.싩싀(), b.wn.싧싘(),
                MessageBoxButton.OK,
                MessageBoxImage.Hand);

            // Marking the exception handled stops WPF from ending the application after this
            // handler returns.
            e.Handled = true;
        }
    }
}
