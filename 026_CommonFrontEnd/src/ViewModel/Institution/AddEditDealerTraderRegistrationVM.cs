/*
 * Backs the one shared window used to add and edit dealers, traders and admin users. It holds
 * every bound field, label, visibility and colour, and loads a per-role rights checklist from
 * MemoryManager.DuplicateCheckMemory. Calling one of the Set…View methods writes Title, which
 * Clear and Submit later branch on. For edits, Modify_DealerTrader copies a DealerTraderModel into
 * the form and the view's IP boxes, and sets _selectedDealerIdentifier, which Submit reads to
 * choose the add, modify or admin path. Submit runs its checks in a fixed order and stops at the
 * first failure; otherwise it stores the built model in MemoryManager.DummyDealerTraderMemory and
 * hands an EInstDealerRegistrationRequest to INSTAuthenticationProcessor. State is shared: the
 * view model is a lazily created singleton, and the rights lists and window reference are static.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Institution;
    using System;
    using System.Collections.Concurrent;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Text.RegularExpressions;
    using System.Windows;
    using System.Windows.Automation.Peers;
    using CFECommonModel = CommonFrontEnd.Model;

    internal partial class AddEditDealerTraderRegistrationVM : BaseViewModel
    {
        /// <summary>
        /// Static flags set outside this class. Submit reads btnAddDealer on institution terminals
        /// and btnAddTrader on other terminals. When DealerTraderId is 0 (or 0 or 200 off
        /// institution terminals), a false flag selects a fixed role instead of SelectedUserRole,
        /// both in the model's Role text and in the request's numeric Role.
        /// </summary>
        public static bool btnAddDealer;
        public static bool btnAddTrader;
        /// <summary>
        /// The single instance handed out by GetInstance. Every opening of the window reuses its
        /// fields, lists and chosen mode.
        /// </summary>
        private static AddEditDealerTraderRegistrationVM instance;
        /// <summary>
        /// Titles for each mode; Clear and Submit compare Title against these strings.
        /// AboutAdminRegistration and AboutInstAdminRegistration hold the same text, so any check
        /// against one also matches a Title set from the other.
        /// </summary>
        public const string AboutAddDealerRegistration = "Add Dealer";
        public const string AboutAddTraderRegistration = "Add Trader";
        public const string AboutEditDealerRegistration = "Edit Dealer";
        public const string AboutEditTraderRegistration = "Edit Trader";
        public const string AboutAdminRegistration = "Admin Registration";
        public const string AboutInstAdminRegistration = "Admin Registration";
        public const string AboutEditBoltProAdminRegistration = "Edit Boltpro Admin";
        public const string AboutEditInstAdminRegistration = "Edit Inst Admin";
        private string memberIdVisibilty;
        private string memberInstIdLabel;
        private string branchNamelabel;
        private string branchnamelabelvisi;
        private string instRightsVisi;
        private string title;
        private string instituteRegistrationId;
        /// <summary>
        /// Set true by Submit only after the request has been passed to the processor. A validation
        /// failure leaves it unchanged.
        /// </summary>
        private bool isSubmitButtonClicked;
        /// <summary>
        /// Starts true. Submit sets it false just before sending a request, and no method in this
        /// class sets it back to true.
        /// </summary>
        private bool isDealerInfoSubmited = true;
        /// <summary>
        /// Starts true; no method in this class changes it.
        /// </summary>
        private bool enableScreen = true;
        /// <summary>
        /// Computed when the singleton is built. If the session Role, lower-cased, equals Admin
        /// lower-cased, it takes SessionData.MemberId; otherwise it takes InstId converted to uint.
        /// Modify_DealerTrader recomputes it the same way on each edit. Submit's internal-ID
        /// duplicate checks compare stored UserMemberId values with it.
        /// </summary>
        private uint memberId = SessionData.GETInstance.Role.ToString().ToLower() == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString().ToLower() ? SessionData.GETInstance.MemberId : Convert.ToUInt32(SessionData.GETInstance.InstId);
        private string fullName = string.Empty;
        /// <summary>
        /// Identifier of the record being edited, copied from the DealerTraderModel. On the modify
        /// path Submit reuses it as the key and Identifier of the rebuilt model.
        /// </summary>
        private int selectedIdentifier;
        private string shortName;
        private string branch = string.Empty;
        private string sebiRegNo = string.Empty;
        private string emailID = string.Empty;
        private string primaryMobileNumber;
        private string secondaryMobilenumber;
        private string primaryIP;
        private string secondaryIP;
        private long userMemberId;
        /// <summary>
        /// ID of the record being edited. Submit gives the values 0 and 200 special handling: the
        /// SEBI number becomes required, DealerName is taken from FullName off institution
        /// terminals, and fixed roles are chosen.
        /// </summary>
        private int dealerTraderId;
        private bool userStatus;
        private string primaryMobileNo;
        private string secondaryMobileNo;
        /// <summary>
        /// Rebuilt by getRightsText at the start of every Submit, with one FullRight or NoRight
        /// value appended per right. An institution admin's own Admin Registration replaces it with
        /// a single FullRight.
        /// </summary>
        public string UserRights = string.Empty;
        private string errorMessage;
        private string nameLabel;
        private string shortNameLabel;
        private string sebilabel;
        private string dealerTraderLabel;
        private bool dealerTraderReadonly;
        private string shortNameLabelVisbility;
        private string shortNameVisbility;
        private string statusLabelVisibility;
        private string statusVisibility;
        private string bgColour;
        private bool shortNameisreadonly;
        private string shortNameBgColour;
        private string dealerNamelabel;
        private string dealername;
        private string sebilabelvisi;
        private string dealernamevisi;
        private string dealernamelabelvisi;
        private bool fullNameReadonly;
        private string fullNameBgColour;
        /// <summary>
        /// Rights checklist bound to the view. Because it is static, every reference sees the same
        /// list. LoadDisplayRights and Modify_DealerTrader clear and refill it in place rather than
        /// assigning a new collection, so the view stays bound to the same object.
        /// </summary>
        private static ObservableCollection<DealerTraderUserRightModel> displayRights = new ObservableCollection<DealerTraderUserRightModel>();
        /// <summary>
        /// After a load, this list holds the same model objects as displayRights, so ticking a box
        /// in the view changes both. getRightsText reads ticks from this list, not from
        /// displayRights. It is cleared only inside the role branches of LoadDisplayRights and in
        /// Modify_DealerTrader.
        /// </summary>
        private static ObservableCollection<DealerTraderUserRightModel> copyTempDisplayRights = new ObservableCollection<DealerTraderUserRightModel>();
        private ObservableCollection<string> userStatusList;
        private ObservableCollection<string> userRoleList;
        private string selectedUserStatus;
        private string selectedUserRole;
        private string dealeridvisibility;
        private string dealerIdlabelvisibility;
        private string roleLabelVisibility;
        private string instInternalDealerIdvisibility;
        private string instBrokerIntDealerMemberIDLabel;
        private string instBrokerIntDealerMemberID;
        /// <summary>
        /// Created by the first Submit that passes validation and reused for later submissions.
        /// </summary>
        private INSTAuthenticationProcessor parseRequest = null;
        /// <summary>
        /// Static reference refreshed from Application.Current.Windows by CloseWindowOnEsc and
        /// Submit. Clear and Modify_DealerTrader look the view up into a local variable instead.
        /// </summary>
        public static AddEditDealerTraderRegistrationView window = null;
        private RelayCommand _submitCommand;
        private RelayCommand _clear;
        private RelayCommand _closeWindow;
        private RelayCommand _instBrokerIntDealerMemberID_TextChanged;

        /// <summary>
        /// Creates the instance on first access and returns the same one afterwards. The
        /// constructor is private, so this is the only way to obtain the view model, and all
        /// callers share one form state.
        /// </summary>
        public static AddEditDealerTraderRegistrationVM GetInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new AddEditDealerTraderRegistrationVM();
                }

                return instance;
            }
        }

        /// <summary>
        /// Each setter raises NotifyPropertyChanged with the property's own name. The string must
        /// match the property name exactly, including odd casing such as isSubmitButtonClick or
        /// shortnamebgcolour, or bound controls won't refresh.
        /// </summary>
        public string MemberIdVisibilty
        {
            get
            {
                return this.memberIdVisibilty;
            }

            set
            {
                this.memberIdVisibilty = value;
                this.NotifyPropertyChanged("MemberIdVisibilty");
            }
        }

        public string MemberInstIdLabel
        {
            get
            {
                return this.memberInstIdLabel;
            }

            set
            {
                this.memberInstIdLabel = value;
                this.NotifyPropertyChanged("MemberInstIdLabel");
            }
        }

        public string BranchNamelabel
        {
            get
            {
                return this.branchNamelabel;
            }

            set
            {
                this.branchNamelabel = value;
                this.NotifyPropertyChanged("BranchNamelabel");
            }
        }


        public string Branchnamelabelvisi
        {
            get
            {
                return this.branchnamelabelvisi;
            }

            set
            {
                this.branchnamelabelvisi = value;
                this.NotifyPropertyChanged("Branchnamelabelvisi");
            }
        }

        public string InstRightsVisi
        {
            get
            {
                return this.instRightsVisi;
            }

            set
            {
                this.instRightsVisi = value;
                this.NotifyPropertyChanged("InstRightsVisi");
            }
        }

        public string Title
        {
            get
            {
                return this.title;
            }

            set
            {
                this.title = value;
                this.NotifyPropertyChanged("Title");
            }
        }

        /// <summary>
        /// Bound only; the methods here neither read nor write it.
        /// </summary>
        public string InstituteRegistrationId
        {
            get
            {
                return this.instituteRegistrationId;
            }

            set
            {
                this.instituteRegistrationId = value;
                this.NotifyPropertyChanged("InstituteRegistrationId");
            }
        }

        /// <summary>
        /// Public face of isSubmitButtonClicked; Submit sets it true once a request has been handed
        /// off.
        /// </summary>
        public bool isSubmitButtonClick
        {
            get
            {
                return this.isSubmitButtonClicked;
            }

            set
            {
                this.isSubmitButtonClicked = value;
                this.NotifyPropertyChanged("isSubmitButtonClick");
            }
        }

        /// <summary>
        /// Public face of isDealerInfoSubmited; Submit sets it false before sending.
        /// </summary>
        public bool IsDealerInfoSubmited
        {
            get
            {
                return this.isDealerInfoSubmited;
            }

            set
            {
                this.isDealerInfoSubmited = value;
                this.NotifyPropertyChanged("IsDealerInfoSubmited");
            }
        }

        public bool isEnableScreen
        {
            get
            {
                return this.enableScreen;
            }

            set
            {
                this.enableScreen = value;
                this.NotifyPropertyChanged("isEnableScreen");
            }
        }

        /// <summary>
        /// Shown in the form and compared with UserMemberId when Submit checks internal IDs for
        /// duplicates. The request itself takes its member values from SessionData, not from this
        /// property.
        /// </summary>
        public uint MemberId
        {
            get
            {
                return this.memberId;
            }

            set
            {
                this.memberId = value;
                this.NotifyPropertyChanged("MemberId");
            }
        }

        /// <summary>
        /// Institution or admin name. Modify_DealerTrader fills it from SessionData.InstName.
        /// Submit sends it as InstName, and uses it as DealerName on the admin path and for IDs 0
        /// and 200 off institution terminals.
        /// </summary>
        public string FullName
        {
            get
            {
                return this.fullName;
            }

            set
            {
                this.fullName = value;
                this.NotifyPropertyChanged("FullName");
            }
        }

        /// <summary>
        /// Record identifier copied by Modify_DealerTrader. Submit uses it as the model's
        /// Identifier only on the modify path (_selectedDealerIdentifier 1).
        /// </summary>
        public int SelectedIdentifier
        {
            get
            {
                return this.selectedIdentifier;
            }

            set
            {
                this.selectedIdentifier = value;
                this.NotifyPropertyChanged("SelectedIdentifier");
            }
        }

        /// <summary>
        /// Short name; Submit rejects spaces and commas in it when the short-name box is visible.
        /// </summary>
        public string ShortName
        {
            get
            {
                return this.shortName;
            }

            set
            {
                this.shortName = value;
                this.NotifyPropertyChanged("ShortName");
            }
        }

        /// <summary>
        /// Optional branch text. It is emptied automatically whenever the role is Constants.Dealer,
        /// and for the institution-admin cases Submit checks.
        /// </summary>
        public string Branch
        {
            get
            {
                return this.branch;
            }

            set
            {
                this.branch = value;
                this.NotifyPropertyChanged("Branch");
            }
        }

        /// <summary>
        /// SEBI registration number, taken from the session on edits. Submit requires it only for
        /// IDs 0 and 200 when its box is visible.
        /// </summary>
        public string SebiRegNo
        {
            get
            {
                return this.sebiRegNo;
            }

            set
            {
                this.sebiRegNo = value;
                this.NotifyPropertyChanged("SebiRegNo");
            }
        }

        /// <summary>
        /// Required on every mode, and must match RegularExpressions.ValidateEmailid.
        /// </summary>
        public string EmailID
        {
            get
            {
                return this.emailID;
            }

            set
            {
                this.emailID = value;
                this.NotifyPropertyChanged("EmailID");
            }
        }

        /// <summary>
        /// Number part of the primary phone, without its prefix. Required, and must match
        /// RegularExpressions.ValidateMobileNumber.
        /// </summary>
        public string PrimaryMobileNumber
        {
            get
            {
                return this.primaryMobileNumber;
            }

            set
            {
                this.primaryMobileNumber = value;
                this.NotifyPropertyChanged("PrimaryMobileNumber");
            }
        }

        /// <summary>
        /// Number part of the secondary phone. It is optional, but when given it must match
        /// ValidateMobileNumber.
        /// </summary>
        public string SecondaryMobilenumber
        {
            get
            {
                return this.secondaryMobilenumber;
            }

            set
            {
                this.secondaryMobilenumber = value;
                this.NotifyPropertyChanged("SecondaryMobilenumber");
            }
        }

        /// <summary>
        /// Submit and Modify_DealerTrader read and write IP addresses through the view's IP
        /// controls, not through this property or SecondaryIP.
        /// </summary>
        public string PrimaryIP
        {
            get
            {
                return this.primaryIP;
            }

            set
            {
                this.primaryIP = value;
                this.NotifyPropertyChanged("PrimaryIP");
            }
        }

        public string SecondaryIP
        {
            get
            {
                return this.secondaryIP;
            }

            set
            {
                this.secondaryIP = value;
                this.NotifyPropertyChanged("SecondaryIP");
            }
        }

        /// <summary>
        /// Bound only; Submit sets the model's UserMemberId from SessionData.InstId, not from this
        /// property.
        /// </summary>
        public long UserMemberId
        {
            get
            {
                return this.userMemberId;
            }

            set
            {
                this.userMemberId = value;
                this.NotifyPropertyChanged("UserMemberId");
            }
        }

        /// <summary>
        /// Record ID being edited. It feeds the request's DealerID or MemberID, the derived
        /// Identifier, and the duplicate-ID check for new traders.
        /// </summary>
        public int DealerTraderId
        {
            get
            {
                return this.dealerTraderId;
            }

            set
            {
                this.dealerTraderId = value;
                this.NotifyPropertyChanged("DealerTraderId");
            }
        }

        /// <summary>
        /// Bound only; the status sent comes from SelectedUserStatus.
        /// </summary>
        public bool UserStatus
        {
            get
            {
                return this.userStatus;
            }

            set
            {
                this.userStatus = value;
                this.NotifyPropertyChanged("UserStatus");
            }
        }

        /// <summary>
        /// Prefix part of the primary phone, reset to Resources.Plus91 by Initializer and every
        /// Set…View method. Submit checks it against ValidateMobileDataNumber and joins it as
        /// prefix-number.
        /// </summary>
        public string PrimaryMobileNo
        {
            get
            {
                return this.primaryMobileNo;
            }

            set
            {
                this.primaryMobileNo = value;
                this.NotifyPropertyChanged("PrimaryMobileNo");
            }
        }

        /// <summary>
        /// Prefix part of the secondary phone. Submit checks it even when no secondary number is
        /// entered.
        /// </summary>
        public string SecondaryMobileNo
        {
            get
            {
                return this.secondaryMobileNo;
            }

            set
            {
                this.secondaryMobileNo = value;
                this.NotifyPropertyChanged("SecondaryMobileNo");
            }
        }

        /// <summary>
        /// One error line shown in the window. It is cleared at the start of Submit and whenever
        /// the role changes; each failing check overwrites it with its own message.
        /// </summary>
        public string ErrorMessage
        {
            get
            {
                return this.errorMessage;
            }

            set
            {
                this.errorMessage = value;
                this.NotifyPropertyChanged("ErrorMessage");
            }
        }

        public string NameLabel
        {
            get
            {
                return this.nameLabel;
            }

            set
            {
                this.nameLabel = value;
                this.NotifyPropertyChanged("NameLabel");
            }
        }

        public string ShortNameLabel
        {
            get
            {
                return this.shortNameLabel;
            }

            set
            {
                this.shortNameLabel = value;
                this.NotifyPropertyChanged("ShortNameLabel");
            }
        }

        public string Sebilabel
        {
            get
            {
                return this.sebilabel;
            }

            set
            {
                this.sebilabel = value;
                this.NotifyPropertyChanged("Sebilabel");
            }
        }

        /// <summary>
        /// Label for the ID box: DealerIDLabel in dealer and institution-admin modes, TraderIDLabel
        /// in trader and admin modes.
        /// </summary>
        public string DealerTraderLabel
        {
            get
            {
                return this.dealerTraderLabel;
            }

            set
            {
                this.dealerTraderLabel = value;
                this.NotifyPropertyChanged("DealerTraderLabel");
            }
        }

        /// <summary>
        /// True in every mode except SetAddTraderView, which is the only mode where the ID can be
        /// typed.
        /// </summary>
        public bool DealerTraderReadonly
        {
            get
            {
                return this.dealerTraderReadonly;
            }

            set
            {
                this.dealerTraderReadonly = value;
                this.NotifyPropertyChanged("DealerTraderReadonly");
            }
        }

        public string ShortNameLabelVisbility
        {
            get
            {
                return this.shortNameLabelVisbility;
            }

            set
            {
                this.shortNameLabelVisbility = value;
                this.NotifyPropertyChanged("ShortNameLabelVisbility");
            }
        }

        public string ShortNameVisbility
        {
            get
            {
                return this.shortNameVisbility;
            }

            set
            {
                this.shortNameVisbility = value;
                this.NotifyPropertyChanged("ShortNameVisbility");
            }
        }

        public string StatusLabelVisibility
        {
            get
            {
                return this.statusLabelVisibility;
            }

            set
            {
                this.statusLabelVisibility = value;
                this.NotifyPropertyChanged("StatusLabelVisibility");
            }
        }

        public string StatusVisibility
        {
            get
            {
                return this.statusVisibility;
            }

            set
            {
                this.statusVisibility = value;
                this.NotifyPropertyChanged("StatusVisibility");
            }
        }

        /// <summary>
        /// Set to blue in every mode except SetAddTraderView, which sets white.
        /// </summary>
        public string BgColour
        {
            get
            {
                return this.bgColour;
            }

            set
            {
                this.bgColour = value;
                this.NotifyPropertyChanged("BgColour");
            }
        }

        /// <summary>
        /// False in the admin modes, where short name can be typed; true in dealer and trader
        /// modes.
        /// </summary>
        public bool ShortNameisreadonly
        {
            get
            {
                return this.shortNameisreadonly;
            }

            set
            {
                this.shortNameisreadonly = value;
                this.NotifyPropertyChanged("ShortNameisreadonly");
            }
        }

        public string shortnamebgcolour
        {
            get
            {
                return this.shortNameBgColour;
            }

            set
            {
                this.shortNameBgColour = value;
                this.NotifyPropertyChanged("shortnamebgcolour");
            }
        }

        public string DealerNamelabel
        {
            get
            {
                return this.dealerNamelabel;
            }

            set
            {
                this.dealerNamelabel = value;
                this.NotifyPropertyChanged("DealerNamelabel");
            }
        }

        /// <summary>
        /// Dealer or trader name. It is checked for letters, digits and whitespace and for
        /// duplicates in DealerMemory or TraderMemory, depending on Title and terminal.
        /// </summary>
        public string Dealername
        {
            get
            {
                return this.dealername;
            }

            set
            {
                this.dealername = value;
                this.NotifyPropertyChanged("Dealername");
            }
        }

        public string Sebilabelvisi
        {
            get
            {
                return this.sebilabelvisi;
            }

            set
            {
                this.sebilabelvisi = value;
                this.NotifyPropertyChanged("Sebilabelvisi");
            }
        }

        public string Dealernamevisi
        {
            get
            {
                return this.dealernamevisi;
            }

            set
            {
                this.dealernamevisi = value;
                this.NotifyPropertyChanged("Dealernamevisi");
            }
        }

        public string Dealernamelabelvisi
        {
            get
            {
                return this.dealernamelabelvisi;
            }

            set
            {
                this.dealernamelabelvisi = value;
                this.NotifyPropertyChanged("Dealernamelabelvisi");
            }
        }

        /// <summary>
        /// False only in the admin modes, where the full name can be typed.
        /// </summary>
        public bool fullnamereadonly
        {
            get
            {
                return this.fullNameReadonly;
            }

            set
            {
                this.fullNameReadonly = value;
                this.NotifyPropertyChanged("fullnamereadonly");
            }
        }

        public string fullnamebgcolour
        {
            get
            {
                return this.fullNameBgColour;
            }

            set
            {
                this.fullNameBgColour = value;
                this.NotifyPropertyChanged("fullnamebgcolour");
            }
        }

        /// <summary>
        /// Only assigning a new collection raises NotifyStaticPropertyChanged. Clear and Add on the
        /// existing collection notify through ObservableCollection itself, which is how the loaders
        /// update the view.
        /// </summary>
        public static ObservableCollection<DealerTraderUserRightModel> lstDisplayRights
        {
            get
            {
                return displayRights;
            }

            set
            {
                displayRights = value;
                NotifyStaticPropertyChanged("lstDisplayRights");
            }
        }

        public static ObservableCollection<DealerTraderUserRightModel> lstCopyTempDisplayRights
        {
            get
            {
                return copyTempDisplayRights;
            }

            set
            {
                copyTempDisplayRights = value;
                NotifyStaticPropertyChanged("lstCopyTempDisplayRights");
            }
        }

        /// <summary>
        /// Filled once in Initializer with Active and Suspended.
        /// </summary>
        public ObservableCollection<string> UserStatusList
        {
            get
            {
                return this.userStatusList;
            }

            set
            {
                this.userStatusList = value;
                this.NotifyPropertyChanged("UserStatusList");
            }
        }

        /// <summary>
        /// Filled once in Initializer through AddItems.
        /// </summary>
        public ObservableCollection<string> UserRoleList
        {
            get
            {
                return this.userRoleList;
            }

            set
            {
                this.userRoleList = value;
                this.NotifyPropertyChanged("UserRoleList");
            }
        }

        /// <summary>
        /// Holds an enum name. Submit sends 1 when it equals Active and 2 for anything else.
        /// </summary>
        public string SelectedUserStatus
        {
            get
            {
                return this.selectedUserStatus;
            }

            set
            {
                this.selectedUserStatus = value;
                this.NotifyPropertyChanged("SelectedUserStatus");
            }
        }

        /// <summary>
        /// Setting the role also resets the rights checklist to that role's defaults. This happens
        /// in Initializer through AddItems, in Clear, and in Modify_DealerTrader before stored
        /// rights are applied.
        /// </summary>
        public string SelectedUserRole
        {
            get
            {
                return this.selectedUserRole;
            }

            set
            {
                this.selectedUserRole = value;
                this.NotifyPropertyChanged("SelectedUserRole");
                // ErrorMessage is cleared before the reload, so a message set by the Dealer branch
                // check below is the one left showing.
                this.ErrorMessage = string.Empty;
                this.LoadDisplayRights();

                // A Dealer role carries no branch. For example, switching to Dealer while Branch
                // holds "North" empties Branch and shows Resources.BranchNotRequired. Submit
                // repeats the same rule for a branch typed after the role was chosen.
                if (this.SelectedUserRole == Constants.Dealer && this.Branch != string.Empty)
                {
                    this.Branch = string.Empty;
                    this.ErrorMessage = Resources.BranchNotRequired;
                }
            }
        }

        /// <summary>
        /// Dealer ID box visibility. Every mode except SetAddDealerView shows it.
        /// </summary>
        public string Dealeridvisibility
        {
            get
            {
                return this.dealeridvisibility;
            }

            set
            {
                this.dealeridvisibility = value;
                this.NotifyPropertyChanged("Dealeridvisibility");
            }
        }

        public string DealerIdlabelvisibility
        {
            get
            {
                return this.dealerIdlabelvisibility;
            }

            set
            {
                this.dealerIdlabelvisibility = value;
                this.NotifyPropertyChanged("DealerIdlabelvisibility");
            }
        }

        /// <summary>
        /// Role picker label visibility. Only the two dealer modes show it.
        /// </summary>
        public string RoleLabelVisibility
        {
            get
            {
                return this.roleLabelVisibility;
            }

            set
            {
                this.roleLabelVisibility = value;
                this.NotifyPropertyChanged("RoleLabelVisibility");
            }
        }

        public string InstInternalDealerIdvisibility
        {
            get
            {
                return this.instInternalDealerIdvisibility;
            }

            set
            {
                this.instInternalDealerIdvisibility = value;
                this.NotifyPropertyChanged("InstInternalDealerIdvisibility");
            }
        }

        /// <summary>
        /// Label text for the internal ID. It is also prepended to the internal-ID error and log
        /// messages in Submit.
        /// </summary>
        public string InstBrokerIntDealerMemberIDLabel
        {
            get
            {
                return this.instBrokerIntDealerMemberIDLabel;
            }

            set
            {
                this.instBrokerIntDealerMemberIDLabel = value;
                this.NotifyPropertyChanged("InstBrokerIntDealerMemberIDLabel");
            }
        }

        /// <summary>
        /// Internal ID typed as text. The text-changed command strips non-digits, and Submit
        /// rejects a value below 1 or one already used under the same MemberId.
        /// </summary>
        public string InstBrokerIntDealerMemberID
        {
            get
            {
                return this.instBrokerIntDealerMemberID;
            }

            set
            {
                this.instBrokerIntDealerMemberID = value;
                this.NotifyPropertyChanged("InstBrokerIntDealerMemberID");
            }
        }

        /// <summary>
        /// Commands are created on first access and reused, so every binding gets the same
        /// RelayCommand instance.
        /// </summary>
        public RelayCommand SubmitCommand
        {
            get
            {
                return _submitCommand ?? (_submitCommand = new RelayCommand(a => this.Submit()));
            }
        }

        public RelayCommand clearcommand
        {
            get
            {
                return _clear ?? (_clear = new RelayCommand(a => this.Clear()));
            }
        }

        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return _closeWindow ?? (_closeWindow = new RelayCommand(a => this.CloseWindowOnEsc()));
            }
        }

        /// <summary>
        /// Unlike the other commands, this one passes the command parameter straight to its
        /// handler, which ignores it.
        /// </summary>
        public RelayCommand txtInstBrokerIntDealerMemberID_TextChanged
        {
            get
            {
                return _instBrokerIntDealerMemberID_TextChanged ?? (_instBrokerIntDealerMemberID_TextChanged = new RelayCommand(txtInstBrokerIntDealerMemberID_TextChanged_Executer));
            }
        }

        /// <summary>
        /// Path switch read by Submit: 0 takes the add path, 1 the modify path, and null the admin
        /// path, which derives Identifier from the session. Modify_DealerTrader sets 1 or null by
        /// user type. No method here sets 0, so the add path runs only when a caller assigns 0
        /// through this public setter. Any other value skips all three blocks.
        /// </summary>
        public int? _selectedDealerIdentifier
        {
            get;
            set;
        }

        /// <summary>
        /// Private so that GetInstance is the only way to create the view model.
        /// </summary>
        private AddEditDealerTraderRegistrationVM()
        {
            this.Initializer();
        }

        /// <summary>
        /// Order matters. Both lists are created before the Add… helpers run, because each helper
        /// does nothing on a null list. AddItems sets SelectedUserRole, whose setter already loads
        /// rights; the LoadDisplayRights call after it reloads them for that same role. Calling
        /// this again replaces both picker lists with fresh collections.
        /// </summary>
        internal void Initializer()
        {
            this.UserStatusList = new ObservableCollection<string>();
            this.UserRoleList = new ObservableCollection<string>();
            this.AddItemsInUserStatusList();
            this.AddItems();
            this.SelectedUserStatus = CFECommonModel.Institution.UserStatus.Active.ToString();
            this.LoadDisplayRights();
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
        }

        /// <summary>
        /// Rebuilds both rights lists from the MemoryManager.DuplicateCheckMemory entries whose
        /// UserCategory equals SelectedUserRole. An entry whose FieldName is already in the list is
        /// skipped, so the first entry for each field wins: entries A, B, A give rows A and B. Each
        /// row is a new model, so default ticks here don't change shared memory. Only four role
        /// values are handled.
        /// </summary>
        private void LoadDisplayRights()
        {
            // Cleared before the role test, so a null or unhandled role shows an empty checklist.
            // lstCopyTempDisplayRights is not cleared in that case and keeps the previous role's
            // rows.
            lstDisplayRights.Clear();

            if (this.SelectedUserRole != null)
            {
                this.ErrorMessage = string.Empty;

                if (this.SelectedUserRole == Constants.ChiefDealer)
                {
                    this.ErrorMessage = string.Empty;
                    // The copy list doubles as the seen-set for duplicate FieldNames, which is why
                    // it must be emptied before the loop.
                    lstCopyTempDisplayRights.Clear();

                    foreach (var item in MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole))
                    {
                        if (lstCopyTempDisplayRights.Any(a => a.FieldName == item.FieldName))
                        {
                            continue;
                        }
                        else
                        {
                            DealerTraderUserRightModel dealerTraderUsermodel = new DealerTraderUserRightModel();
                            dealerTraderUsermodel.UserCategory = item.UserCategory;
                            dealerTraderUsermodel.FieldName = item.FieldName;
                            dealerTraderUsermodel.UserRightName = item.UserRightName;
                            dealerTraderUsermodel.UserRightType = item.UserRightType;

                            // Default state by right type. NoRight is unticked and locked.
                            // FullRight is ticked and editable. EditableRight and ViewOnly are
                            // unticked but editable. Any other type keeps the model's default
                            // flags.
                            if (dealerTraderUsermodel.UserRightType == ConstantMessages.NoRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = false;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.FullRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = true;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.EditableRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.ViewOnly)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }

                            // The same object goes into both lists, so a tick made in the view is
                            // visible through lstCopyTempDisplayRights when getRightsText runs.
                            lstCopyTempDisplayRights.Add(dealerTraderUsermodel);
                            lstDisplayRights.Add(dealerTraderUsermodel);
                        }
                    }
                }
                else if (this.SelectedUserRole == ConstantMessages.Admin)
                {
                    // Same build as the ChiefDealer branch, for the ConstantMessages.Admin role.
                    lstCopyTempDisplayRights.Clear();

                    foreach (var item in MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole))
                    {
                        if (lstCopyTempDisplayRights.Any(a => a.FieldName == item.FieldName))
                        {
                            continue;
                        }
                        else
                        {
                            DealerTraderUserRightModel dealerTraderUsermodel = new DealerTraderUserRightModel();
                            dealerTraderUsermodel.UserCategory = item.UserCategory;
                            dealerTraderUsermodel.FieldName = item.FieldName;
                            dealerTraderUsermodel.UserRightName = item.UserRightName;
                            dealerTraderUsermodel.UserRightType = item.UserRightType;

                            if (dealerTraderUsermodel.UserRightType == ConstantMessages.NoRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = false;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.FullRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = true;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.EditableRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.ViewOnly)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }

                            lstCopyTempDisplayRights.Add(dealerTraderUsermodel);
                            lstDisplayRights.Add(dealerTraderUsermodel);
                        }
                    }
                }
                else if (this.SelectedUserRole == Constants.Dealer)
                {
                    // Same build for Constants.Dealer. The setter's branch rule runs after this
                    // reload.
                    lstCopyTempDisplayRights.Clear();

                    foreach (var item in MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole))
                    {
                        if (lstCopyTempDisplayRights.Any(a => a.FieldName == item.FieldName))
                        {
                            continue;
                        }
                        else
                        {
                            DealerTraderUserRightModel dealerTraderUsermodel = new DealerTraderUserRightModel();
                            dealerTraderUsermodel.UserCategory = item.UserCategory;
                            dealerTraderUsermodel.FieldName = item.FieldName;
                            dealerTraderUsermodel.UserRightName = item.UserRightName;
                            dealerTraderUsermodel.UserRightType = item.UserRightType;

                            if (dealerTraderUsermodel.UserRightType == ConstantMessages.NoRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = false;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.FullRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = true;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.EditableRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.ViewOnly)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }

                            lstCopyTempDisplayRights.Add(dealerTraderUsermodel);
                            lstDisplayRights.Add(dealerTraderUsermodel);
                        }
                    }
                }
                else if (this.SelectedUserRole == Constants.Trader)
                {
                    // Same build for Constants.Trader. This role is not offered by AddItems, but
                    // Modify_DealerTrader can select it.
                    lstCopyTempDisplayRights.Clear();

                    foreach (var item in MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole))
                    {
                        if (lstCopyTempDisplayRights.Any(a => a.FieldName == item.FieldName))
                        {
                            continue;
                        }
                        else
                        {
                            DealerTraderUserRightModel dealerTraderUsermodel = new DealerTraderUserRightModel();
                            dealerTraderUsermodel.UserCategory = item.UserCategory;
                            dealerTraderUsermodel.FieldName = item.FieldName;
                            dealerTraderUsermodel.UserRightName = item.UserRightName;
                            dealerTraderUsermodel.UserRightType = item.UserRightType;

                            if (dealerTraderUsermodel.UserRightType == ConstantMessages.NoRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = false;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.FullRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = true;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.EditableRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.ViewOnly)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = false;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }

                            lstCopyTempDisplayRights.Add(dealerTraderUsermodel);
                            lstDisplayRights.Add(dealerTraderUsermodel);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Offers Constants.ChiefDealer, ConstantMessages.ChiefDealer and Constants.Dealer, then
        /// selects Constants.ChiefDealer. That assignment runs the role setter, which loads the
        /// rights checklist. Nothing is added if UserRoleList has not been created.
        /// </summary>
        private void AddItems()
        {
            if (this.UserRoleList != null)
            {
                this.UserRoleList.Add(Constants.ChiefDealer);
                this.UserRoleList.Add(ConstantMessages.ChiefDealer);
                this.UserRoleList.Add(Constants.Dealer);
                this.SelectedUserRole = Constants.ChiefDealer;
            }
        }

        /// <summary>
        /// Active and Suspended are added as enum names, with Active selected. Submit and
        /// Modify_DealerTrader compare SelectedUserStatus against these same names.
        /// </summary>
        private void AddItemsInUserStatusList()
        {
            if (this.UserStatusList != null)
            {
                this.UserStatusList.Add(CFECommonModel.Institution.UserStatus.Active.ToString());
                this.UserStatusList.Add(CFECommonModel.Institution.UserStatus.Suspended.ToString());
                this.SelectedUserStatus = CFECommonModel.Institution.UserStatus.Active.ToString();
            }
        }

        /// <summary>
        /// Hides the view instead of closing it, so the same window and this singleton can be shown
        /// again. It passes the window to CommonFunctions.SetWindowsLocation, clears the fields for
        /// the current Title, re-enables and focuses the owner, removes the window's name from the
        /// windows dictionary, and hides it. If no such view is open, nothing happens.
        /// </summary>
        public void CloseWindowOnEsc()
        {
            window = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();
            if (window != null)
            {
                CommonFunctions.SetWindowsLocation(window);
                // Clearing here means the next opening starts with blank fields for the same mode.
                this.Clear();

                if (window.Owner != null)
                {
                    window.Owner.IsEnabled = true;
                    window.Owner.Focus();
                    window.Owner.Activate();
                }

                CommonFunctions.RemoveFromWindowsDict(window?.Name);
                window?.Hide();
                // On a logged-in institution terminal whose IsInstAuthResponse is already set,
                // this signals FEKeyLock.keyLock so that code waiting on it can continue.
                if (SessionData.GETInstance.IsInstTerminal && SessionData.GETInstance.IsLoggedIN && INSTAuthenticationProcessor.IsInstAuthResponse)
                {
                    INSTAuthenticationProcessor.IsInstAuthResponse = true;
                    FEKeyLock.keyLock.Set();
                }

                // Returns focus to the main window through the MainWindowVM.FocusOnMainWindow
                // delegate.
                MainWindowVM.FocusOnMainWindow.Invoke();
            }
        }

        /// <summary>
        /// Resets entered data according to Title. Admin modes blank the names, short name, SEBI
        /// number, contact fields and IPs. Dealer and trader modes keep FullName, ShortName and
        /// SebiRegNo, blank Dealername and contacts, and reset status to Active and role to
        /// Constants.ChiefDealer, which reloads the checklist. Any other Title, or no open view,
        /// changes nothing. Mobile prefixes and DealerTraderId are not reset here.
        /// </summary>
        public void Clear()
        {
            var window = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();
            if (window != null)
            {
                if ((this.Title == AboutAdminRegistration) || (this.Title == AboutInstAdminRegistration) || (this.Title == AboutEditBoltProAdminRegistration) || (this.Title == AboutEditInstAdminRegistration))
                {
                    this.ErrorMessage = string.Empty;
                    this.FullName = string.Empty;
                    this.ShortName = string.Empty;
                    this.Branch = string.Empty;
                    this.EmailID = string.Empty;
                    this.PrimaryMobileNumber = string.Empty;
                    this.SecondaryMobilenumber = string.Empty;
                    this.SebiRegNo = string.Empty;
                    this.InstBrokerIntDealerMemberID = string.Empty;
                    // IP values live in the view's IP controls, so each of the four octet boxes of
                    // both controls is blanked directly.
                    window.txtPrimaryIp.txtIP1.Text = string.Empty;
                    window.txtPrimaryIp.txtIP2.Text = string.Empty;
                    window.txtPrimaryIp.txtIP3.Text = string.Empty;
                    window.txtPrimaryIp.txtIP4.Text = string.Empty;
                    window.txtSecondaryIp.txtIP1.Text = string.Empty;
                    window.txtSecondaryIp.txtIP2.Text = string.Empty;
                    window.txtSecondaryIp.txtIP3.Text = string.Empty;
                    window.txtSecondaryIp.txtIP4.Text = string.Empty;
                }
                else if ((this.Title == AboutEditDealerRegistration) || (this.Title == AboutAddDealerRegistration) || (this.Title == AboutAddTraderRegistration) || (this.Title == AboutEditTraderRegistration))
                {
                    this.ErrorMessage = string.Empty;
                    this.Dealername = string.Empty;
                    this.Branch = string.Empty;
                    this.EmailID = string.Empty;
                    this.PrimaryMobileNumber = string.Empty;
                    this.SecondaryMobilenumber = string.Empty;
                    this.InstBrokerIntDealerMemberID = string.Empty;
                    window.txtPrimaryIp.txtIP1.Text = string.Empty;
                    window.txtPrimaryIp.txtIP2.Text = string.Empty;
                    window.txtPrimaryIp.txtIP3.Text = string.Empty;
                    window.txtPrimaryIp.txtIP4.Text = string.Empty;
                    window.txtSecondaryIp.txtIP1.Text = string.Empty;
                    window.txtSecondaryIp.txtIP2.Text = string.Empty;
                    window.txtSecondaryIp.txtIP3.Text = string.Empty;
                    window.txtSecondaryIp.txtIP4.Text = string.Empty;
                    this.SelectedUserStatus = CFECommonModel.Institution.UserStatus.Active.ToString();
                    // Setting the role runs its setter, which rebuilds the rights lists with role
                    // defaults and clears ErrorMessage again.
                    this.SelectedUserRole = Constants.ChiefDealer;
                }
            }
        }

        /// <summary>
        /// Loads a record for editing. It clears the form, takes the institution name, short name,
        /// SEBI number and member ID from the session, then copies the record's fields, phones, IP
        /// octets and rights. The role is set before rights are decoded, because setting it resets
        /// the checklist. A null record leaves only the cleared form and the session values.
        /// </summary>
        public void Modify_DealerTrader(DealerTraderModel dealertrader)
        {
            this.Clear();
            this.FullName = SessionData.GETInstance.InstName;
            this.ShortName = SessionData.GETInstance.ShortName;
            this.SebiRegNo = SessionData.GETInstance.SebiRegNo;
            this.MemberId = SessionData.GETInstance.Role.ToString().ToLower() == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString().ToLower() ? SessionData.GETInstance.MemberId : Convert.ToUInt32(SessionData.GETInstance.InstId);

            if (dealertrader != null)
            {
                // Institution admins always go through the null (admin) path. UserType.BoltAdmin
                // is modified directly (1) only when the session is self-registered; otherwise it
                // also takes the admin path. Dealers and traders are modified (1). Any other user
                // type leaves the previous value.
                if (dealertrader.UserType == UserType.InstAdmin)
                {
                    _selectedDealerIdentifier = null;
                }
                else if (dealertrader.UserType == UserType.BoltAdmin)
                {
                    if (SessionData.GETInstance.IsSelfRegistered)
                    {
                        _selectedDealerIdentifier = 1;
                    }
                    else
                    {
                        _selectedDealerIdentifier = null;
                    }
                }
                else if (dealertrader.UserType == UserType.InstDealer)
                {
                    _selectedDealerIdentifier = 1;
                }
                else if (dealertrader.UserType == UserType.BoltTrader)
                {
                    _selectedDealerIdentifier = 1;
                }

                // Kept so the modify path in Submit can give the rebuilt model the record's own
                // Identifier.
                this.SelectedIdentifier = dealertrader.Identifier;
                this.DealerTraderId = dealertrader.DealerTraderId;
                this.Dealername = string.IsNullOrEmpty(dealertrader.DealerName) ? string.Empty : dealertrader.DealerName;

                // A non-zero DealerTraderId shows the record's DealerName, while ID 0 shows its
                // InstituteName. A null or empty source becomes an empty string either way.
                if (DealerTraderId != 0)
                    this.Dealername = string.IsNullOrEmpty(dealertrader.DealerName) ? string.Empty : dealertrader.DealerName;

                else
                    this.Dealername = string.IsNullOrEmpty(dealertrader.InstituteName) ? string.Empty : dealertrader.InstituteName;

                this.Branch = string.IsNullOrEmpty(dealertrader.Branch) ? string.Empty : dealertrader.Branch;
                // Status 1 shows Active; every other value, including 0, shows Suspended.
                this.SelectedUserStatus = dealertrader.UserStatus == 1 ? CFECommonModel.Institution.UserStatus.Active.ToString() : CFECommonModel.Institution.UserStatus.Suspended.ToString();

                // Each matching role is assigned through the setter, which rebuilds the checklist
                // with defaults before the stored rights are applied below. A role matching none
                // of these leaves the previous selection and checklist in place.
                if (dealertrader.Role == Constants.ChiefDealer)
                {
                    this.SelectedUserRole = Constants.ChiefDealer;
                }
                else if (dealertrader.Role == ConstantMessages.ChiefDealer)
                {
                    this.SelectedUserRole = ConstantMessages.ChiefDealer;
                }
                else if (dealertrader.Role == Constants.Dealer)
                {
                    this.SelectedUserRole = Constants.Dealer;
                }
                else if (dealertrader.Role == Constants.Trader)
                {
                    this.SelectedUserRole = Constants.Trader;
                }

                this.InstBrokerIntDealerMemberID = string.IsNullOrEmpty(dealertrader.InternalID) ? string.Empty : dealertrader.InternalID;
                this.EmailID = string.IsNullOrEmpty(dealertrader.EmailID) ? string.Empty : dealertrader.EmailID;

                // Stored numbers use the form prefix-number. For example, "+44-12345" splits into
                // prefix "+44" and number "12345". A number without '-' gets Resources.Plus91 as
                // its prefix and is shown whole. Only the first two parts are used, so text after
                // a second '-' is dropped.
                if (!string.IsNullOrEmpty(dealertrader.PrimaryMobileNumber))
                {
                    if (!dealertrader.PrimaryMobileNumber.Contains('-'))
                    {
                        this.PrimaryMobileNo = Resources.Plus91;
                        this.PrimaryMobileNumber = dealertrader.PrimaryMobileNumber;
                    }
                    else
                    {
                        var data = dealertrader.PrimaryMobileNumber.Split(new char[] { '-' });
                        this.PrimaryMobileNo = data[0];
                        this.PrimaryMobileNumber = data[1];
                    }
                }
                else
                {
                    this.PrimaryMobileNo = Resources.Plus91;
                    this.PrimaryMobileNumber = string.Empty;
                }

                // Same split for the secondary number. An empty stored value resets the prefix and
                // clears the number.
                if (!string.IsNullOrEmpty(dealertrader.SecondaryMobileNumber))
                {
                    if (!dealertrader.SecondaryMobileNumber.Contains('-'))
                    {
                        this.SecondaryMobileNo = Resources.Plus91;
                        this.SecondaryMobilenumber = dealertrader.SecondaryMobileNumber;
                    }
                    else
                    {
                        var data = dealertrader.SecondaryMobileNumber.Split(new char[] { '-' });
                        this.SecondaryMobileNo = data[0];
                        this.SecondaryMobilenumber = data[1];
                    }
                }
                else
                {
                    this.SecondaryMobileNo = Resources.Plus91;
                    this.SecondaryMobilenumber = string.Empty;
                }

                // Looked up because the IP octets are written straight into the view's text boxes,
                // so the view must be open when a record with an IP is loaded.
                AddEditDealerTraderRegistrationView window;
                window = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();

                if (!string.IsNullOrWhiteSpace(dealertrader.PrimaryIP))
                {
                    // Split the IP address into octets
                    string[] ipOctets = dealertrader.PrimaryIP.Split('.');
                    window.txtPrimaryIp.txtIP1.Text = ipOctets[0];
                    window.txtPrimaryIp.txtIP2.Text = ipOctets[1];
                    window.txtPrimaryIp.txtIP3.Text = ipOctets[2];
                    window.txtPrimaryIp.txtIP4.Text = ipOctets[3];
                }

                if (!string.IsNullOrWhiteSpace(dealertrader.SecondaryIP))
                {
                    // Split the IP address into octets
                    string[] ipOctets = dealertrader.SecondaryIP.Split('.');
                    window.txtSecondaryIp.txtIP1.Text = ipOctets[0];
                    window.txtSecondaryIp.txtIP2.Text = ipOctets[1];
                    window.txtSecondaryIp.txtIP3.Text = ipOctets[2];
                    window.txtSecondaryIp.txtIP4.Text = ipOctets[3];
                }

                // Blank rights text keeps the role defaults that were loaded when SelectedUserRole
                // was set above.
                if (!string.IsNullOrWhiteSpace(dealertrader.UserRights))
                {
                    lstDisplayRights.Clear();

                    if (this.SelectedUserRole != null)
                    {
                        // These are the shared memory objects, not copies, so the ticks set below
                        // stay on them after this method returns.
                        List<DealerTraderUserRightModel> displayableRights = MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole).ToList();

                        string tempRights = dealertrader.UserRights;

                        char[] c_rightArray = tempRights.ToCharArray();

                        // Rights text is positional: character i belongs to the i-th entry for the
                        // role in memory order, and '1' means ticked. With four entries and
                        // "1010", the first and third are ticked. If the lengths differ, nothing
                        // is applied and the entries keep whatever tick state they last had.
                        if (displayableRights.Count() == c_rightArray.Count())
                        {
                            int i = 0;

                            foreach (var item in displayableRights)
                            {
                                item.LstRightIsChecked = c_rightArray[i] == '1' ? true : false;
                                i++;
                            }
                        }

                        // Entries repeating a FieldName are dropped after decoding, keeping the
                        // first of each field and its tick, which matches the rule
                        // LoadDisplayRights uses.
                        var removedDuplicates = (displayableRights.GroupBy(x => x.FieldName).Select(g => g.First())).ToList();

                        // Set the copy of the observable data for this screen for later revert with personal settings.
                        lstCopyTempDisplayRights.Clear();

                        foreach (var item in removedDuplicates)
                        {
                            // New row models are built from the decoded entries. Unlike
                            // LoadDisplayRights, the tick comes from the stored text, and only the
                            // enabled flag follows the right type.
                            DealerTraderUserRightModel dealerTraderUsermodel = new DealerTraderUserRightModel();
                            dealerTraderUsermodel.UserCategory = item.UserCategory;
                            dealerTraderUsermodel.FieldName = item.FieldName;
                            dealerTraderUsermodel.UserRightName = item.UserRightName;
                            dealerTraderUsermodel.UserRightType = item.UserRightType;

                            if (dealerTraderUsermodel.UserRightType == ConstantMessages.NoRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = item.LstRightIsChecked;
                                dealerTraderUsermodel.IsLstRightEnabled = false;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.FullRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = item.LstRightIsChecked;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.EditableRight)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = item.LstRightIsChecked;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }
                            else if (dealerTraderUsermodel.UserRightType == ConstantMessages.ViewOnly)
                            {
                                dealerTraderUsermodel.LstRightIsChecked = item.LstRightIsChecked;
                                dealerTraderUsermodel.IsLstRightEnabled = true;
                            }

                            // As in LoadDisplayRights, the same row object goes into both lists so
                            // that view ticks reach getRightsText.
                            lstCopyTempDisplayRights.Add(dealerTraderUsermodel);
                            lstDisplayRights.Add(dealerTraderUsermodel);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Turns the checklist into UserRights. Ticks from lstCopyTempDisplayRights are written
        /// back onto every DuplicateCheckMemory entry for the role with the same FieldName, which
        /// changes the shared entries. Then one FullRight or NoRight is appended per entry,
        /// duplicates included, in memory order. For example, entries A, B, A with only A ticked
        /// give FullRight, NoRight, FullRight.
        /// </summary>
        public void getRightsText()
        {
            List<DealerTraderUserRightModel> parsedLst = MemoryManager.DuplicateCheckMemory.Where(a => a.UserCategory == this.SelectedUserRole).ToList();

            foreach (var item in lstCopyTempDisplayRights)
            {
                foreach (var parsedItem in parsedLst)
                {
                    if (parsedItem.FieldName == item.FieldName)
                    {
                        parsedItem.LstRightIsChecked = item.LstRightIsChecked;
                    }
                }
            }
            // Reset before building, so each call produces the text for the current ticks only.
            UserRights = string.Empty;
            foreach (var item in parsedLst)
            {
                if (item.LstRightIsChecked)
                {
                    UserRights = UserRights + ConstantMessages.FullRight;
                }
                else
                {
                    UserRights = UserRights + ConstantMessages.NoRight;
                }
            }
        }

        /// <summary>
        /// Validates the form and, if every check passes, sends an add or modify registration
        /// request. Checks run in a fixed order; the first failure sets ErrorMessage, usually logs
        /// through WriteIntoInstitueErrorLogFile, and stops. On success it builds a
        /// DealerTraderModel and an EInstDealerRegistrationRequest, choosing roles, IDs and the
        /// add/modify flag from terminal type, session role, Title and _selectedDealerIdentifier.
        /// The view must be open, because many checks read its controls.
        /// </summary>
        private void Submit()
        {
            // Built before validation so UserRights reflects the current ticks. The
            // institution-admin rule further down may replace it.
            getRightsText();
            window = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();
            ErrorMessage = string.Empty;
            string message = string.Empty;
            string ticketTag = string.Empty;
            string User = string.Empty;
            // Log context strings are left empty, so only Title, message and ErrorMessage vary
            // between log calls.
            string InfoTypeString = string.Empty;

            // Name checks apply only where the view shows the name box. An empty FullName gives a
            // full-name error off institution terminals and a branch-name error on them.
            if (window.EInstName.IsVisible && !SessionData.GETInstance.IsInstTerminal && string.IsNullOrEmpty(this.FullName))
            {
                this.ErrorMessage = Resources.EnterFullName;
                message = Resources.EmptyFullName;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }
            if (window.EInstName.IsVisible && SessionData.GETInstance.IsInstTerminal && string.IsNullOrEmpty(this.FullName))
            {
                this.ErrorMessage = Resources.PleaseEnterBranchName;
                message = Resources.EmptyBranchName;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }
            // A visible short-name box requires a value; the content rules come later.
            if (window.ShortName.IsVisible && string.IsNullOrEmpty(this.ShortName))
            {
                this.ErrorMessage = Resources.EnterShortName;
                message = Resources.EmptyShortName;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }
            // On institution terminals a whitespace-only Dealername such as "   " also counts as
            // empty. Off them, only null or "" is rejected at this step.
            if (window.Dealername.IsVisible && SessionData.GETInstance.IsInstTerminal && (string.IsNullOrEmpty(this.Dealername) || this.Dealername.All(char.IsWhiteSpace)))
            {
                this.ErrorMessage = Resources.EmptyDealername;
                message = Resources.EmptyBranchName;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            if (window.Dealername.IsVisible && !SessionData.GETInstance.IsInstTerminal && string.IsNullOrEmpty(this.Dealername))
            {
                this.ErrorMessage = Resources.EmptyDealername;
                message = Resources.EmptyDealername;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            // The SEBI number is required only for IDs 0 and 200, and only when its box is
            // visible.
            if ((this.DealerTraderId == 0 || this.DealerTraderId == 200) && window.SEBIRegNo.IsVisible && string.IsNullOrEmpty(this.SebiRegNo))
            {
                this.ErrorMessage = Resources.EnterSebiNo;
                message = Resources.EmptySebiNo;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            // Email and primary mobile number are required in every mode; their formats are
            // checked further down.
            if (string.IsNullOrEmpty(this.EmailID))
            {
                this.ErrorMessage = Resources.EnterEmailId;
                message = Resources.EmptyEmailId;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            if (string.IsNullOrEmpty(this.PrimaryMobileNumber))
            {
                this.ErrorMessage = Resources.EnterPrimaryMobileNumber;
                message = Resources.EmptyPrimaryMobileNumber;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            // On a logged-in institution terminal, an institution admin editing a selected record
            // with DealerTraderId 0, in any mode but Add Dealer, may not keep a branch. Branch is
            // emptied and the error is shown, without a log entry.
            if (DealerTraderViewModel.GetInstance.SelectedDealerTrader != null && SessionData.GETInstance.IsInstTerminal && SessionData.GETInstance.IsLoggedIN && SessionData.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower() && this.Branch != string.Empty && DealerTraderViewModel.GetInstance.SelectedDealerTrader?.DealerTraderId == 0 && window.Title != AboutAddDealerRegistration)
            {
                this.Branch = string.Empty;
                this.ErrorMessage = Resources.InstAdminBranchNotRequired;
                return;
            }

            // The same branch rule applies when nothing is selected in the dealer list and the
            // view is in Admin Registration mode.
            if (DealerTraderViewModel.GetInstance.SelectedDealerTrader == null && SessionData.GETInstance.IsInstTerminal && SessionData.GETInstance.IsLoggedIN && SessionData.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower() && this.Branch != string.Empty && window.Title == AboutAdminRegistration)
            {
                this.Branch = string.Empty;
                this.ErrorMessage = Resources.InstAdminBranchNotRequired;
                return;
            }

            // Repeats the role setter's rule, which runs only when the role is chosen, for a
            // branch typed after Dealer was selected.
            if (this.SelectedUserRole == Constants.Dealer && this.Branch != string.Empty)
            {
                this.Branch = string.Empty;
                this.ErrorMessage = Resources.BranchNotRequired;
                message = Resources.BranchNotRequiredLog;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                return;
            }

            // A branch is optional, but when it is given and its box is visible it must match
            // RegularExpressions.ValidateBranch. The label decides the message: BranchName in
            // dealer and institution-admin modes, Branch in trader and admin modes.
            if (window.txtBranch.IsVisible)
            {
                if (!string.IsNullOrEmpty(this.Branch) && this.BranchNamelabel == Resources.BranchName)
                {
                    if (!Regex.IsMatch(this.Branch, RegularExpressions.ValidateBranch))
                    {
                        this.ErrorMessage = Resources.InvalidBranchNameMessage;
                        message = Resources.InvalidBranchNameLog + this.Branch;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                        return;
                    }
                }

                if (!string.IsNullOrEmpty(this.Branch) && this.BranchNamelabel == Resources.Branch)
                {
                    if (!Regex.IsMatch(this.Branch, RegularExpressions.ValidateBranch))
                    {
                        this.ErrorMessage = Resources.InvalidBranchMessage;
                        message = Resources.InvalidBranchLog + this.Branch;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                        return;
                    }
                }
            }

            // An if/else chain starts here: email format, then primary number, then primary
            // prefix. These three failures log without a return, but still end Submit, because
            // everything after them lies in the final else.
            if (!Regex.IsMatch(this.EmailID, RegularExpressions.ValidateEmailid))
            {
                this.ErrorMessage = Resources.InvalidEmailId;
                message = Resources.Invalidmail + this.EmailID;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
            }
            else if (!Regex.IsMatch(this.PrimaryMobileNumber, RegularExpressions.ValidateMobileNumber))
            {
                this.ErrorMessage = Resources.InvalidPrimaryMobileNumber;
                message = Resources.InvalidPrimaryEmailid + this.PrimaryMobileNumber;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
            }
            else if (!Regex.IsMatch(this.PrimaryMobileNo, RegularExpressions.ValidateMobileDataNumber))
            {
                this.ErrorMessage = Resources.Invalidcode;
                message = Resources.InvalidPrimaryEmailid + this.PrimaryMobileNumber;
                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
            }
            else
            {
                // The secondary number is optional; when given, it must match the same pattern as
                // the primary.
                if (!string.IsNullOrEmpty(this.SecondaryMobilenumber))
                {
                    if (!Regex.IsMatch(this.SecondaryMobilenumber, RegularExpressions.ValidateMobileNumber))
                    {
                        this.ErrorMessage = Resources.InvalidSecondaryMobileNumber;
                        message = Resources.Invalidsecondarymail + this.SecondaryMobilenumber;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                        return;
                    }
                }

                // The secondary prefix is checked even when no secondary number was entered, since
                // every mode resets it to Resources.Plus91 rather than empty.
                if (!Regex.IsMatch(this.SecondaryMobileNo, RegularExpressions.ValidateMobileDataNumber))
                {
                    this.ErrorMessage = Resources.Invalidcode;
                    message = Resources.InvalidPrimaryEmailid + this.SecondaryMobileNo;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                }
                else
                {
                    // Names may contain only letters, digits and whitespace: "Alpha 2" passes,
                    // "A&B" fails on '&'. The message depends on the terminal type, as with the
                    // empty-name checks above.
                    if (window.EInstName.IsVisible && !SessionData.GETInstance.IsInstTerminal)
                    {
                        if (!FullName.All(c => char.IsLetterOrDigit(c) || char.IsWhiteSpace(c)))
                        {
                            this.ErrorMessage = Resources.InvalidFullName;
                            message = Resources.InvalidFull + this.FullName;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }

                    if (window.EInstName.IsVisible && SessionData.GETInstance.IsInstTerminal)
                    {
                        if (!FullName.All(c => char.IsLetterOrDigit(c) || char.IsWhiteSpace(c)))
                        {
                            this.ErrorMessage = Resources.InvalidBranchName;
                            message = Resources.InvalidBranch + this.FullName;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }

                    if (window.Dealername.IsVisible && SessionData.GETInstance.IsInstTerminal)
                    {
                        if (!Dealername.All(c => char.IsLetterOrDigit(c) || char.IsWhiteSpace(c)))
                        {
                            this.ErrorMessage = Resources.InvalidDealername;
                            message = Resources.InvalidDealer + this.Dealername;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }
                    if (window.Dealername.IsVisible && !SessionData.GETInstance.IsInstTerminal)
                    {
                        if (!Dealername.All(c => char.IsLetterOrDigit(c) || char.IsWhiteSpace(c)))
                        {
                            this.ErrorMessage = Resources.InvalidBranchName;
                            message = Resources.InvalidBranch + this.Dealername;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }

                    // Short names may not contain spaces or commas: "ABC" passes, "AB C" and
                    // "AB,C" fail. Both failures log with Resources.Space.
                    if (window.ShortName.IsVisible)
                    {
                        if (!string.IsNullOrEmpty(this.ShortName))
                        {
                            int hasspaces = this.ShortName.Count(a => a == ' ');
                            if (hasspaces > 0)
                            {
                                this.ErrorMessage = Resources.SpacesNotAllowedinshortname;
                                message = Resources.Space + this.ShortName;
                                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                return;
                            }

                            int specialChar = this.ShortName.Count(c => c == ',');

                            if (specialChar > 0)
                            {
                                this.ErrorMessage = Resources.InvalidShortname;
                                message = Resources.Space + this.ShortName;
                                CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                return;
                            }
                        }
                    }

                    // An IP control whose text equals Resources.IPText is skipped. Otherwise the
                    // text is split into at most four parts, and each of the four must be
                    // non-empty: "10.0..5" fails on its third part. Because of the limit,
                    // "1.2.3.4.5" yields a fourth part of "4.5".
                    char[] split = { '.' };

                    if (window.txtPrimaryIp.Text != Resources.IPText)
                    {
                        var ips = window.txtPrimaryIp.Text.Trim().Split(split, 4);

                        if (string.IsNullOrEmpty(ips[0]) || string.IsNullOrEmpty(ips[1]) || string.IsNullOrEmpty(ips[2]) || string.IsNullOrEmpty(ips[3]))
                        {
                            this.ErrorMessage = Resources.IPErrorMessage;
                            message = Resources.IPError + window.txtPrimaryIp.Text;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }

                    if (window.txtSecondaryIp.Text != Resources.IPText)
                    {
                        var ips = window.txtSecondaryIp.Text.Trim().Split(split, 4);

                        if (string.IsNullOrEmpty(ips[0]) || string.IsNullOrEmpty(ips[1]) || string.IsNullOrEmpty(ips[2]) || string.IsNullOrEmpty(ips[3]))
                        {
                            this.ErrorMessage = Resources.IPErrorMessage;
                            message = Resources.IPError + window.txtSecondaryIp.Text;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                            return;
                        }
                    }

                    // Duplicate-name checks depend on mode. Adding a dealer on an institution
                    // terminal checks DealerMemory, and adding a trader elsewhere checks
                    // TraderMemory. Edits do the same but skip when Dealername equals
                    // DealerTraderViewModel.dealernamecheck. Each loop returns on its first match,
                    // so it works as an any-match test. Names compare exactly, so case differences
                    // count.
                    if (window.Dealername.IsVisible)
                    {
                        if (SessionData.GETInstance.IsInstTerminal && window.Title == AboutAddDealerRegistration)
                        {
                            if (MainWindowVM.GetInstance.DealerMemory != null)
                            {
                                foreach (var dealer in MainWindowVM.GetInstance.DealerMemory.Where(a => a.Value.DealerName == this.Dealername))
                                {
                                    this.ErrorMessage = Resources.DealerAlreadyExists;
                                    message = Resources.Dealer + dealer.Value.DealerTraderId.ToString();
                                    CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                    return;
                                }
                            }
                        }

                        else if (!SessionData.GETInstance.IsInstTerminal && window.Title == AboutAddTraderRegistration)
                        {
                            if (MainWindowVM.GetInstance.TraderMemory != null)
                            {
                                foreach (var trader in MainWindowVM.GetInstance.TraderMemory.Where(a => a.Value.DealerName == this.Dealername))
                                {
                                    this.ErrorMessage = Resources.TraderAlreadyExists;
                                    message = Resources.Trader + trader.Value.DealerTraderId.ToString();
                                    CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                    return;
                                }
                            }

                        }

                        else if (SessionData.GETInstance.IsInstTerminal && window.Title == AboutEditDealerRegistration)
                        {
                            if (MainWindowVM.GetInstance.DealerMemory != null)
                            {
                                if (DealerTraderViewModel.dealernamecheck != this.Dealername)
                                {
                                    foreach (var dealer in MainWindowVM.GetInstance.DealerMemory.Where(a => a.Value.DealerName == this.Dealername))
                                    {
                                        this.ErrorMessage = Resources.DealerAlreadyExists;
                                        message = Resources.Dealer + dealer.Value.DealerTraderId.ToString();
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                        return;
                                    }
                                }
                            }
                        }

                        else if (!SessionData.GETInstance.IsInstTerminal && window.Title == AboutEditTraderRegistration)
                        {
                            if (MainWindowVM.GetInstance.TraderMemory != null)
                            {
                                if (DealerTraderViewModel.dealernamecheck != this.Dealername)
                                {
                                    foreach (var trader in MainWindowVM.GetInstance.TraderMemory.Where(a => a.Value.DealerName == this.Dealername))
                                    {
                                        this.ErrorMessage = Resources.TraderAlreadyExists;
                                        message = Resources.Trader + trader.Value.DealerTraderId.ToString();
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                        return;
                                    }
                                }
                            }

                        }
                    }

                    // When given, the internal ID must be at least 1: "0" is rejected and the box
                    // is emptied.
                    if (!string.IsNullOrEmpty(this.InstBrokerIntDealerMemberID) && Convert.ToInt64(this.InstBrokerIntDealerMemberID) < 1)
                    {

                        this.InstBrokerIntDealerMemberID = string.Empty;
                        this.ErrorMessage = this.InstBrokerIntDealerMemberIDLabel + Resources.ShouldBeZeroOrGreater;
                        message = this.InstBrokerIntDealerMemberIDLabel + Resources.ReceivedCaps + this.InstBrokerIntDealerMemberID;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                        return;
                    }
                    else
                    {
                        // Internal IDs must be unique within the member. A clash needs both the
                        // same InternalID and UserMemberId equal to MemberId. Edit modes skip the
                        // check when the ID equals DealerTraderViewModel.InternalIDcheck. The last
                        // branch, for edit trader or AboutEditBoltProAdminRegistration, runs on
                        // any terminal type.
                        if (window.InstBrokerIntDealerMemberID.IsVisible && !string.IsNullOrEmpty(this.InstBrokerIntDealerMemberID))
                        {
                            if (SessionData.GETInstance.IsInstTerminal && window.Title == AboutAddDealerRegistration)
                            {
                                if (MainWindowVM.GetInstance.DealerMemory != null)
                                {
                                    foreach (var dealer in MainWindowVM.GetInstance.DealerMemory.Where(a => a.Value.InternalID == this.InstBrokerIntDealerMemberID && a.Value.UserMemberId == this.MemberId))
                                    {
                                        this.ErrorMessage = this.InstBrokerIntDealerMemberIDLabel + Resources.AlreadyExists;
                                        message = this.InstBrokerIntDealerMemberIDLabel + Resources.ReceivedCaps + dealer.Value.InternalID;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                        return;
                                    }
                                }
                            }

                            else if (!SessionData.GETInstance.IsInstTerminal && window.Title == AboutAddTraderRegistration)
                            {
                                if (MainWindowVM.GetInstance.TraderMemory != null)
                                {
                                    foreach (var trader in MainWindowVM.GetInstance.TraderMemory.Where(a => a.Value.InternalID == this.InstBrokerIntDealerMemberID && a.Value.UserMemberId == this.MemberId))
                                    {
                                        this.ErrorMessage = this.InstBrokerIntDealerMemberIDLabel + Resources.AlreadyExists;
                                        message = this.InstBrokerIntDealerMemberIDLabel + Resources.ReceivedCaps + trader.Value.InternalID;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                        return;
                                    }
                                }
                            }

                            else if (SessionData.GETInstance.IsInstTerminal && (window.Title == AboutEditDealerRegistration || window.Title == AboutEditInstAdminRegistration))
                            {
                                if (MainWindowVM.GetInstance.DealerMemory != null)
                                {
                                    if (DealerTraderViewModel.InternalIDcheck != this.InstBrokerIntDealerMemberID)
                                    {
                                        foreach (var dealer in MainWindowVM.GetInstance.DealerMemory.Where(a => a.Value.InternalID == this.InstBrokerIntDealerMemberID && a.Value.UserMemberId == this.MemberId))
                                        {
                                            this.ErrorMessage = this.InstBrokerIntDealerMemberIDLabel + Resources.AlreadyExists;
                                            message = this.InstBrokerIntDealerMemberIDLabel + Resources.ReceivedCaps + dealer.Value.InternalID;
                                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                            return;
                                        }
                                    }
                                }
                            }
                            else if (window.Title == AboutEditTraderRegistration || window.Title == AboutEditBoltProAdminRegistration)
                            {
                                if (MainWindowVM.GetInstance.TraderMemory != null)
                                {
                                    if (DealerTraderViewModel.InternalIDcheck != this.InstBrokerIntDealerMemberID)
                                    {
                                        foreach (var trader in MainWindowVM.GetInstance.TraderMemory.Where(a => a.Value.InternalID == this.InstBrokerIntDealerMemberID && a.Value.UserMemberId == this.MemberId))
                                        {
                                            this.ErrorMessage = this.InstBrokerIntDealerMemberIDLabel + Resources.AlreadyExists;
                                            message = this.InstBrokerIntDealerMemberIDLabel + Resources.ReceivedCaps + trader.Value.InternalID;
                                            CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                            return;
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // An institution admin registering in Admin Registration mode sends a single
                    // FullRight as UserRights, replacing the per-right text from getRightsText.
                    if (SessionData.GETInstance.IsInstTerminal)
                    {
                        if (SessionData.GETInstance.IsLoggedIN)
                        {
                            if (SessionData.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower())
                            {
                                if (window.Title == AboutAdminRegistration)
                                {
                                    this.UserRights = (ConstantMessages.FullRight);
                                }
                            }
                        }
                    }

                    // IP text exactly three characters long is sent as an empty address; any other
                    // text is sent as it stands. The same value goes to both the model and the
                    // request.
                    var instAdminPrimaryIP = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault().txtPrimaryIp.Text;
                    instAdminPrimaryIP = instAdminPrimaryIP.Length == 3 ? string.Empty : instAdminPrimaryIP;
                    var instAdminSecondaryIP = Application.Current.Windows.OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault().txtSecondaryIp.Text;
                    instAdminSecondaryIP = instAdminSecondaryIP.Length == 3 ? string.Empty : instAdminSecondaryIP;

                    // Phones are sent as prefix-number, the form Modify_DealerTrader splits on
                    // '-'. For example, "+44" and "12345" become "+44-12345". An empty secondary
                    // number sends an empty string, not a bare prefix.
                    var pimaryone = PrimaryMobileNo + "-" + PrimaryMobileNumber;
                    var secondaeryone = string.Empty;

                    if (!string.IsNullOrEmpty(SecondaryMobilenumber))
                    {
                        secondaeryone = SecondaryMobileNo + "-" + SecondaryMobilenumber;
                    }

                    // Local copy of the submission. It is stored in DummyDealerTraderMemory under
                    // its Identifier once all checks pass.
                    DealerTraderModel addDealerTraderModel = new DealerTraderModel();

                    addDealerTraderModel.InstituteName = this.FullName;
                    addDealerTraderModel.ShortName = this.ShortName;

                    // Off institution terminals, IDs 0 and 200 use FullName as the dealer name;
                    // every other case uses Dealername. The add and admin paths below overwrite it
                    // again.
                    if (!SessionData.GETInstance.IsInstTerminal && (this.DealerTraderId == 0 || this.DealerTraderId == 200))
                        addDealerTraderModel.DealerName = this.FullName;
                    else
                        addDealerTraderModel.DealerName = this.Dealername;
                    addDealerTraderModel.Branch = this.Branch;
                    addDealerTraderModel.EmailID = this.EmailID;
                    addDealerTraderModel.SebiRegNo = this.SebiRegNo;
                    addDealerTraderModel.PrimaryMobileNumber = pimaryone;
                    addDealerTraderModel.SecondaryMobileNumber = secondaeryone;
                    addDealerTraderModel.PrimaryIP = instAdminPrimaryIP;
                    addDealerTraderModel.SecondaryIP = instAdminSecondaryIP;
                    // Taken from SessionData.InstId on both terminal types.
                    addDealerTraderModel.UserMemberId = SessionData.GETInstance.InstId;
                    addDealerTraderModel.DealerTraderId = this.DealerTraderId;
                    addDealerTraderModel.InternalID = this.InstBrokerIntDealerMemberID;
                    addDealerTraderModel.UserRights = this.UserRights;

                    // Role text on the model. On institution terminals, ID 0 without btnAddDealer
                    // gives Constants.Trader; otherwise one of the three chief-dealer or dealer
                    // selections is copied, and any other selection leaves Role unset. On other
                    // terminals, ID 0 or 200 without btnAddTrader gives
                    // ConstantMessages.InstAdmin, else ConstantMessages.AdminView.
                    if (SessionData.GETInstance.IsInstTerminal)
                    {
                        if (this.DealerTraderId == 0 && !btnAddDealer)
                        {
                            addDealerTraderModel.Role = Constants.Trader;
                        }
                        else
                        {
                            if (this.SelectedUserRole == Constants.ChiefDealer)
                            {
                                addDealerTraderModel.Role = Constants.ChiefDealer;
                            }

                            else if (this.SelectedUserRole == Constants.Dealer)
                            {
                                addDealerTraderModel.Role = Constants.Dealer;
                            }

                            else if (this.SelectedUserRole == ConstantMessages.ChiefDealer)
                            {
                                addDealerTraderModel.Role = ConstantMessages.ChiefDealer;
                            }
                        }
                    }
                    else
                    {
                        if ((this.DealerTraderId == 0 || this.DealerTraderId == 200) && !btnAddTrader)
                        {
                            addDealerTraderModel.Role = ConstantMessages.InstAdmin;
                        }
                        else
                        {
                            addDealerTraderModel.Role = ConstantMessages.AdminView;
                        }
                    }

                    EInstDealerRegistrationRequest instDealerRegistrationRequest = new EInstDealerRegistrationRequest();

                    // Sender fields depend on the session role. Institution admins, or sessions
                    // whose NewRole is ConstantMessages.Admin, send InstId and DealerId as source,
                    // with target and MemberID set to -1. Admin sessions send MemberId and
                    // TraderId as source and also set DealerID. Other roles leave these fields at
                    // the request's defaults.
                    if (SessionData.GETInstance.Role.ToString().ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower() || SessionData.GETInstance.NewRole == ConstantMessages.Admin)
                    {
                        instDealerRegistrationRequest.TargetMember = -1;
                        instDealerRegistrationRequest.TargetTrader = -1;
                        instDealerRegistrationRequest.SourceMember = SessionData.GETInstance.InstId;
                        instDealerRegistrationRequest.SourceTrader = SessionData.GETInstance.DealerId;
                        instDealerRegistrationRequest.MemberID = -1;
                    }

                    else if (SessionData.GETInstance.Role.ToString().ToLower() == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString().ToLower())
                    {
                        instDealerRegistrationRequest.SourceMember = Convert.ToInt32(SessionData.GETInstance.MemberId);
                        instDealerRegistrationRequest.SourceTrader = Convert.ToInt32(SessionData.GETInstance.TraderId);
                        instDealerRegistrationRequest.TargetMember = -1;
                        instDealerRegistrationRequest.TargetTrader = -1;
                        instDealerRegistrationRequest.DealerID = this.DealerTraderId;
                    }

                    // Status is sent as 1 for Active and 2 for anything else. The admin path below
                    // forces 1.
                    instDealerRegistrationRequest.RandomKey = 0;
                    instDealerRegistrationRequest.UserStatus = this.SelectedUserStatus == CFECommonModel.Institution.UserStatus.Active.ToString() ? (short)1 : (short)2;
                    instDealerRegistrationRequest.InstName = this.FullName;
                    // Null or whitespace values in these text fields are sent as empty strings.
                    instDealerRegistrationRequest.DealerName = !string.IsNullOrWhiteSpace(addDealerTraderModel.DealerName) ? addDealerTraderModel.DealerName : string.Empty;
                    instDealerRegistrationRequest.ShortName = !string.IsNullOrWhiteSpace(this.ShortName) ? this.ShortName : string.Empty;
                    instDealerRegistrationRequest.Branch = !string.IsNullOrWhiteSpace(this.Branch) ? this.Branch : string.Empty;
                    instDealerRegistrationRequest.EmailID = !string.IsNullOrWhiteSpace(this.EmailID) ? this.EmailID : string.Empty;
                    instDealerRegistrationRequest.SebiRegNo = !string.IsNullOrWhiteSpace(this.SebiRegNo) ? this.SebiRegNo : string.Empty;
                    instDealerRegistrationRequest.InternalID = !string.IsNullOrWhiteSpace(this.InstBrokerIntDealerMemberID) ? this.InstBrokerIntDealerMemberID : string.Empty;
                    instDealerRegistrationRequest.PriMobileNo = !string.IsNullOrWhiteSpace(pimaryone) ? pimaryone : string.Empty;
                    instDealerRegistrationRequest.SecondaryMobNo = !string.IsNullOrWhiteSpace(secondaeryone) ? secondaeryone : string.Empty;
                    instDealerRegistrationRequest.ConnIP1 = instAdminPrimaryIP;
                    instDealerRegistrationRequest.ConnIP2 = instAdminSecondaryIP;
                    instDealerRegistrationRequest.Filler = string.Empty;
                    instDealerRegistrationRequest.Filler1 = string.Empty;
                    instDealerRegistrationRequest.Filler2 = string.Empty;
                    instDealerRegistrationRequest.UserRights = addDealerTraderModel.UserRights;

                    // Numeric role follows the same conditions as the model's Role text. On an
                    // institution terminal, ID 0 without btnAddDealer gives 4; otherwise
                    // ConstantMessages.ChiefDealer gives 1, Constants.Dealer gives 2, and
                    // Constants.ChiefDealer gives 0. On other terminals, ID 0 or 200 without
                    // btnAddTrader gives 5, else 3.
                    if (SessionData.GETInstance.IsInstTerminal)
                    {
                        if (this.DealerTraderId == 0 && !btnAddDealer)
                        {
                            instDealerRegistrationRequest.Role = 4;
                        }
                        else
                        {
                            if (this.SelectedUserRole == ConstantMessages.ChiefDealer)
                            {
                                instDealerRegistrationRequest.Role = 1;
                            }
                            else if (this.SelectedUserRole == Constants.Dealer)
                            {
                                instDealerRegistrationRequest.Role = 2;
                            }
                            else if (this.SelectedUserRole == Constants.ChiefDealer)
                            {
                                instDealerRegistrationRequest.Role = 0;
                            }
                        }
                    }
                    else
                    {
                        if ((this.DealerTraderId == 0 || this.DealerTraderId == 200) && !btnAddTrader)
                        {
                            instDealerRegistrationRequest.Role = 5;
                        }
                        else
                        {
                            instDealerRegistrationRequest.Role = 3;
                        }
                    }

                    instDealerRegistrationRequest.Filler = string.Empty;
                    instDealerRegistrationRequest.Filler1 = string.Empty;
                    instDealerRegistrationRequest.Filler2 = string.Empty;
                    // UserType is 4 on institution terminals and 2 elsewhere, on both the request
                    // and the model. The admin path below overrides it with 3 or 1.
                    instDealerRegistrationRequest.UserType = SessionData.GETInstance.IsInstTerminal ? (short)4 : (short)2;
                    addDealerTraderModel.UserStatus = this.SelectedUserStatus == CFECommonModel.Institution.UserStatus.Active.ToString() ? (short)1 : (short)2;
                    addDealerTraderModel.UserType = (UserType)(SessionData.GETInstance.IsInstTerminal ? 4 : 2);

                    // Add path (0). Institution terminals use Identifier -1. Others use MemberId *
                    // 100000 + DealerTraderId; for example, member 12 with ID 345 gives 1200345.
                    // AUDFlag is Add. Institution terminals send DealerID -1 with the ID in
                    // MemberID, and others the reverse.
                    if (this._selectedDealerIdentifier == 0)
                    {
                        addDealerTraderModel.Identifier = SessionData.GETInstance.IsInstTerminal ? -1 : Convert.ToInt32(SessionData.GETInstance.MemberId) * 100000 + DealerTraderId;
                        addDealerTraderModel.DealerName = Dealername;
                        addDealerTraderModel.UserType = (UserType)(SessionData.GETInstance.IsInstTerminal ? 4 : 2);
                        instDealerRegistrationRequest.AUDFlag = Constants.Add;

                        if (SessionData.GETInstance.IsInstTerminal)
                        {
                            instDealerRegistrationRequest.DealerID = -1;
                            instDealerRegistrationRequest.MemberID = this.DealerTraderId;
                        }
                        else
                        {
                            instDealerRegistrationRequest.DealerID = this.DealerTraderId;
                            instDealerRegistrationRequest.MemberID = -1;
                        }
                    }
                    else if (this._selectedDealerIdentifier == 1)
                    {
                        // Modify path (1). It keeps the record's own Identifier and sends DealerID
                        // with MemberID -1 on both terminal types, with AUDFlag Modify.
                        addDealerTraderModel.Identifier = this.SelectedIdentifier;

                        if (SessionData.GETInstance.IsInstTerminal)
                        {
                            instDealerRegistrationRequest.DealerID = this.DealerTraderId;
                            instDealerRegistrationRequest.MemberID = -1;
                        }
                        else
                        {
                            instDealerRegistrationRequest.DealerID = this.DealerTraderId;
                            instDealerRegistrationRequest.MemberID = -1;
                        }
                        instDealerRegistrationRequest.AUDFlag = Constants.Modify;
                    }

                    // Admin path (null). The record is sent Active and named by FullName.
                    // Institution terminals key it as InstId * 10000 + DealerTraderId (InstId 7
                    // with ID 0 gives 70000), with UserType 3 and AUDFlag Modify. Others key it as
                    // MemberId * 100000 + DealerTraderId, with UserType 1.
                    if (this._selectedDealerIdentifier == null)
                    {
                        instDealerRegistrationRequest.DealerID = this.DealerTraderId;

                        if (SessionData.GETInstance.IsInstTerminal)
                        {
                            addDealerTraderModel.Identifier = SessionData.GETInstance.InstId * 10000 + this.DealerTraderId;
                            addDealerTraderModel.UserType = UserType.InstAdmin;
                            addDealerTraderModel.DealerName = FullName;
                            addDealerTraderModel.UserStatus = 1;
                            instDealerRegistrationRequest.DealerName = FullName;
                            instDealerRegistrationRequest.UserType = 3;
                            instDealerRegistrationRequest.UserStatus = 1;
                            instDealerRegistrationRequest.AUDFlag = Constants.Modify;
                        }
                        else
                        {
                            addDealerTraderModel.Identifier = Convert.ToInt32(SessionData.GETInstance.MemberId) * 100000 + this.DealerTraderId;
                            addDealerTraderModel.UserType = UserType.BoltAdmin;
                            addDealerTraderModel.DealerName = FullName;
                            addDealerTraderModel.UserStatus = 1;
                            instDealerRegistrationRequest.DealerName = FullName;
                            instDealerRegistrationRequest.UserType = 1;
                            instDealerRegistrationRequest.UserStatus = 1;

                            // Terminals that are Bow but not ZALVITRO update the admin record, and all
                            // others add it.
                            if (SessionData.GETInstance.IsBowTerminal && !SessionData.GETInstance.IsZalvitroTerminal)
                            {
                                instDealerRegistrationRequest.AUDFlag = Constants.Modify;
                            }
                            else
                            {
                                instDealerRegistrationRequest.AUDFlag = Constants.Add;
                            }


                        }
                    }

                    // Before a trader is added from a non-institution terminal (AUDFlag Add,
                    // UserType 2), any TraderMemory entry with the same DealerTraderId blocks the
                    // request with Resources.PleaseChangeTheDealerTraderId.
                    if (!SessionData.GETInstance.IsInstTerminal && instDealerRegistrationRequest != null && instDealerRegistrationRequest.AUDFlag == Constants.Add && instDealerRegistrationRequest.UserType == 2)
                    {
                        if (MainWindowVM.GetInstance.TraderMemory != null)
                        {
                            foreach (var trader in MainWindowVM.GetInstance.TraderMemory.Values)
                            {
                                if (trader.DealerTraderId == DealerTraderId)
                                {
                                    this.ErrorMessage = Resources.PleaseChangeTheDealerTraderId;
                                    message = Resources.Trader + trader.DealerTraderId.ToString();
                                    CommonFunctions.WriteIntoInstitueErrorLogFile(ConstantMessages.ErrorLog, Title, message, ticketTag, InfoTypeString, User, ErrorMessage, 0, 0);
                                    return;
                                }
                            }
                        }
                    }

                    // The processor is created only once every check has passed, then reused by
                    // later submissions.
                    if (parseRequest == null)
                    {
                        parseRequest = new INSTAuthenticationProcessor();
                    }
                    // IsDealerInfoSubmited is set false before sending. DummyDealerTraderMemory is
                    // cleared first, so it holds only this submission's model, keyed by its
                    // Identifier. isSubmitButtonClick is set after
                    // ProcessEInstDealerRegistrationRequest returns.
                    IsDealerInfoSubmited = false;
                    MemoryManager.DummyDealerTraderMemory.Clear();
                    MemoryManager.DummyDealerTraderMemory.TryAdd(addDealerTraderModel.Identifier, addDealerTraderModel);
                    parseRequest.ProcessEInstDealerRegistrationRequest(instDealerRegistrationRequest);
                    isSubmitButtonClick = true;
                }
            }
        }

        /// <summary>
        /// Replaces matches of RegularExpressions.NonNumeric with
        /// RegularExpressions.NonNumericReplacement each time the internal ID changes. Null or
        /// empty text is left alone.
        /// </summary>
        private void txtInstBrokerIntDealerMemberID_TextChanged_Executer(object obj)
        {
            if (!string.IsNullOrEmpty(this.InstBrokerIntDealerMemberID))
                this.InstBrokerIntDealerMemberID = Regex.Replace(this.InstBrokerIntDealerMemberID, RegularExpressions.NonNumeric, RegularExpressions.NonNumericReplacement);
        }

        /// <summary>
        /// Add Dealer mode. The dealer ID is hidden while the role and status pickers show. Full
        /// name and short name are read-only on blue, the dealer name is shown, and the SEBI label
        /// is hidden. Properties a Set…View method doesn't assign keep the values left by the
        /// previous mode; this one leaves shortnamebgcolour and Sebilabel as they were.
        /// </summary>
        public void SetAddDealerView()
        {
            this.Title = AboutAddDealerRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.InstitutionIDLabel;
            this.Dealeridvisibility = ConstantMessages.Collapsed;
            this.DealerIdlabelvisibility = ConstantMessages.Collapsed;
            this.RoleLabelVisibility = ConstantMessages.Visible;
            this.DealerTraderLabel = ConstantMessages.DealerIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameisreadonly = true;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Visible;
            this.StatusVisibility = ConstantMessages.Visible;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.BranchNamelabel = Resources.BranchName;
            this.NameLabel = Resources.NameLabel;
            this.DealerNamelabel = Resources.DealerName;
            this.Dealernamevisi = ConstantMessages.Visible;
            this.Dealernamelabelvisi = ConstantMessages.Visible;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.fullnamereadonly = true;
            this.fullnamebgcolour = ConstantMessages.bgcolourblue;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.Sebilabelvisi = ConstantMessages.Collapsed;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.InstInternalDealerIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Institution-admin registration mode. The dealer ID shows, while role, status and dealer
        /// name are hidden. Full name and short name can be typed on white. Its Title text equals
        /// AboutAdminRegistration, so Submit's Admin Registration checks also apply here. It leaves
        /// shortnamebgcolour, DealerNamelabel and Sebilabel as the previous mode set them.
        /// </summary>
        public void SetAddDealeradminTraderView()
        {
            this.Title = AboutInstAdminRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.InstitutionIDLabel;
            this.BranchNamelabel = Resources.BranchName;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.DealerTraderLabel = ConstantMessages.DealerIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.ShortNameisreadonly = false;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Collapsed;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.NameLabel = Resources.NameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Dealernamevisi = ConstantMessages.Collapsed;
            this.Dealernamelabelvisi = ConstantMessages.Collapsed;
            this.fullnamereadonly = false;
            this.fullnamebgcolour = ConstantMessages.bgcolourwhite;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.Sebilabelvisi = ConstantMessages.Collapsed;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.InstInternalDealerIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Add Trader mode, the only mode that leaves the ID typeable (DealerTraderReadonly false).
        /// Full name and short name are read-only on blue. Labels switch to branch ID, Branch,
        /// trader ID, reference name and SEBI number. The status label is hidden while the status
        /// picker shows.
        /// </summary>
        public void SetAddTraderView()
        {
            this.Title = AboutAddTraderRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.BranchIdLabel;
            this.BranchNamelabel = Resources.Branch;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.DealerTraderLabel = ConstantMessages.TraderIDLabel;
            this.DealerTraderReadonly = false;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Visible;
            this.BgColour = ConstantMessages.bgcolourwhite;
            this.ShortNameisreadonly = true;
            this.shortnamebgcolour = ConstantMessages.bgcolourblue;
            this.DealerNamelabel = Resources.ReferenceName;
            this.Dealernamevisi = ConstantMessages.Visible;
            this.Dealernamelabelvisi = ConstantMessages.Visible;
            this.fullnamereadonly = true;
            this.fullnamebgcolour = ConstantMessages.bgcolourblue;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.NameLabel = Resources.TraderNameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Sebilabel = Resources.SebiNoLabel;
            this.Sebilabelvisi = ConstantMessages.Visible;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.BrokerInternalMemberIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Edit Dealer mode. It matches Add Dealer except that the dealer ID box and its label are
        /// shown. Clear treats it as a dealer mode, so Clear keeps the session-filled names.
        /// </summary>
        public void SetEditDealerView()
        {
            this.Title = AboutEditDealerRegistration;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.InstitutionIDLabel;
            this.BranchNamelabel = Resources.BranchName;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Visible;
            this.DealerTraderLabel = ConstantMessages.DealerIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameisreadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Visible;
            this.StatusVisibility = ConstantMessages.Visible;
            this.NameLabel = Resources.NameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.DealerNamelabel = Resources.DealerName;
            this.Dealernamevisi = ConstantMessages.Visible;
            this.Dealernamelabelvisi = ConstantMessages.Visible;
            this.fullnamereadonly = true;
            this.fullnamebgcolour = ConstantMessages.bgcolourblue;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.Sebilabelvisi = ConstantMessages.Collapsed;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.InstInternalDealerIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Edit Trader mode. It matches Add Trader, but the trader ID is read-only and BgColour is
        /// blue. Submit's duplicate checks for this Title compare against TraderMemory.
        /// </summary>
        public void SetEditTraderView()
        {
            this.Title = AboutEditTraderRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.BranchIdLabel;
            this.BranchNamelabel = Resources.Branch;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.DealerTraderLabel = ConstantMessages.TraderIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Visible;
            this.ShortNameisreadonly = true;
            this.shortnamebgcolour = ConstantMessages.bgcolourblue;
            this.DealerNamelabel = Resources.ReferenceName;
            this.Dealernamevisi = ConstantMessages.Visible;
            this.Dealernamelabelvisi = ConstantMessages.Visible;
            this.fullnamebgcolour = ConstantMessages.bgcolourblue;
            this.fullnamereadonly = true;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.NameLabel = Resources.TraderNameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Sebilabel = Resources.SebiNoLabel;
            this.Sebilabelvisi = ConstantMessages.Visible;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.BrokerInternalMemberIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Edit mode for an institution admin, with the same layout as SetAddDealeradminTraderView
        /// under AboutEditInstAdminRegistration. Submit's internal-ID check for this Title compares
        /// against DealerMemory on institution terminals.
        /// </summary>
        public void SetEditadminTraderView()
        {
            this.Title = AboutEditInstAdminRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.InstitutionIDLabel;
            this.BranchNamelabel = Resources.BranchName;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.DealerTraderLabel = ConstantMessages.DealerIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Collapsed;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.ShortNameisreadonly = false;
            this.NameLabel = Resources.NameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Dealernamevisi = ConstantMessages.Collapsed;
            this.Dealernamelabelvisi = ConstantMessages.Collapsed;
            this.fullnamereadonly = false;
            this.fullnamebgcolour = ConstantMessages.bgcolourwhite;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.Sebilabelvisi = ConstantMessages.Collapsed;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.InstInternalDealerIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Admin Registration mode with branch-ID and trader-ID labels. Names and short name can be
        /// typed on white; status and dealer name are hidden and the SEBI number is shown. Submit's
        /// institution-admin rules for this Title empty a branch and send a single FullRight.
        /// </summary>
        public void SetAdminTraderView()
        {
            this.Title = AboutAdminRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.BranchIdLabel;
            this.BranchNamelabel = Resources.Branch;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.DealerTraderLabel = ConstantMessages.TraderIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Collapsed;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.ShortNameisreadonly = false;
            this.shortnamebgcolour = ConstantMessages.bgcolourwhite;
            this.Dealernamevisi = ConstantMessages.Collapsed;
            this.Dealernamelabelvisi = ConstantMessages.Collapsed;
            this.fullnamereadonly = false;
            this.fullnamebgcolour = ConstantMessages.bgcolourwhite;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.NameLabel = Resources.TraderNameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Sebilabel = Resources.SebiNoLabel;
            this.Sebilabelvisi = ConstantMessages.Visible;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.BrokerInternalMemberIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }

        /// <summary>
        /// Same layout as SetAdminTraderView under AboutEditBoltProAdminRegistration. For this
        /// Title, Submit's internal-ID duplicate check compares against TraderMemory on any
        /// terminal type.
        /// </summary>
        public void SetEditAdminTraderView()
        {
            this.Title = AboutEditBoltProAdminRegistration;
            this.MemberIdVisibilty = ConstantMessages.Visible;
            this.MemberInstIdLabel = Resources.BranchIdLabel;
            this.BranchNamelabel = Resources.Branch;
            this.Dealeridvisibility = ConstantMessages.Visible;
            this.DealerIdlabelvisibility = ConstantMessages.Visible;
            this.RoleLabelVisibility = ConstantMessages.Collapsed;
            this.BgColour = ConstantMessages.bgcolourblue;
            this.DealerTraderLabel = ConstantMessages.TraderIDLabel;
            this.DealerTraderReadonly = true;
            this.ShortNameLabelVisbility = ConstantMessages.Visible;
            this.ShortNameVisbility = ConstantMessages.Visible;
            this.ShortNameisreadonly = false;
            this.StatusLabelVisibility = ConstantMessages.Collapsed;
            this.StatusVisibility = ConstantMessages.Collapsed;
            this.shortnamebgcolour = ConstantMessages.bgcolourwhite;
            this.Dealernamevisi = ConstantMessages.Collapsed;
            this.Dealernamelabelvisi = ConstantMessages.Collapsed;
            this.fullnamereadonly = false;
            this.fullnamebgcolour = ConstantMessages.bgcolourwhite;
            this.PrimaryMobileNo = Resources.Plus91;
            this.SecondaryMobileNo = Resources.Plus91;
            this.NameLabel = Resources.TraderNameLabel;
            this.ShortNameLabel = Resources.ShortNameLabel;
            this.Sebilabel = Resources.SebiNoLabel;
            this.Sebilabelvisi = ConstantMessages.Visible;
            this.InstBrokerIntDealerMemberIDLabel = ConstantMessages.BrokerInternalMemberIDLabel;
            this.InstInternalDealerIdvisibility = ConstantMessages.Visible;
        }
    }
}
