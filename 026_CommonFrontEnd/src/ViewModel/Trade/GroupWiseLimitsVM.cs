/*
 * Backs a window that shows group-wise buy and sell limits and a grid of scrips marked Allowed or
 * Blocked for the logged-in session. On construction it fills the group grid from
 * MasterSharedMemory.GroupWiseLimitDict and subscribes to MemoryManager.OnGroupwiseLimitReceive,
 * so later messages update values in place. When the stored RMS setting reads as the true string,
 * it builds the scrip grid from entitlement records, trader key first and then member key.
 * Category block flags add matching master scrips as Blocked and clear their checkboxes. Explicit
 * allow and block lists merge on top, then counts and group statuses are set; the search command
 * resolves a code or ID and scrolls the grid to that scrip.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using System.Windows;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Trade;
using System.Collections.ObjectModel;
using System.Windows.Documents;
using System.Runtime.Remoting.Messaging;
using System.Windows.Input;
using System.Data;

namespace CommonFrontEnd.ViewModel.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using userDetails = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Holds all state for the group-wise limits window: the two grid collections, the category
    /// checkboxes, the search input and the reply text. The view reaches it through the bound
    /// properties and commands.
    /// </summary>
    public class GroupWiseLimitsVM : BaseViewModel 
    {
        #region Members
            /// <summary>
            /// Rows of the group grid. loadGrid replaces this collection rather than editing it, so
            /// anything holding the old reference stops seeing updates.
            /// </summary>
            ObservableCollection<GroupWiseLimitsModel> _groupWiseLimitsCollection;
            /// <summary>
            /// Rows of the scrip grid. Each row carries a code, a group and a status string, and is
            /// built by fillGridFromScripBase and the allow and block loops.
            /// </summary>
            ObservableCollection<ScripAllowed> _allowedScripCollection;

            RelayCommand _searchScrip;
            /// <summary>
            /// Row that search selects and scrolls into view.
            /// </summary>
            ScripAllowed _AORBScripSelected;
            List<string> _scripGrp;
            /// <summary>
            /// Resolved numeric scrip code, kept as text and written only by
            /// IsValidScripOrIDForGWL; search reads it back with Convert.ToInt64.
            /// </summary>
            string _txtScripCode;
            /// <summary>
            /// Backing field for GetInstance, created on first access.
            /// </summary>
            private static GroupWiseLimitsVM _currentInstance;
            /// <summary>
            /// Displayed totals of Blocked and Allowed rows, recomputed after each entitlement
            /// pass.
            /// </summary>
            String blockCount;
            string allowCount;
            /// <summary>
            /// Message shown to the user after a search, for example "Invalid Scrip Code!".
            /// </summary>
            string replyText;
            RelayCommand _CloseWindowsOnEscape;
        RelayCommand _myLocationChanged;
        #region Block\Allow CheckBox
        /// <summary>
        /// One flag per scrip category. Both constructors set every flag to true, and
        /// block_allow_percentage_scrip_obers_braodcast_new_rms_no1 only ever sets them to false,
        /// so a cleared box means that category was blocked by at least one applied entitlement.
        /// </summary>
        bool _isIRP2Checked;
        bool _isIRP1Checked;
        bool _isIRP0Checked;
        bool _isASM_ST1Checked;
        bool _isASM_ST2Checked;
        bool _isASM4Checked;
        bool _isASM3Checked;
        bool _isASM2Checked;
        bool _isASM1Checked;
        bool _isSMS1Checked;
        bool _isGSM6Checked;
        bool _isGSM5Checked;
        bool _isGSM4Checked;
        bool _isGSM3Checked;
        bool _isGSM2Checked;
        bool _isGSM1Checked;
        bool _isGSM0Checked;
        /// <summary>
        /// Cleared when an entitlement's groupBlock list contains the CDX or COMMODITY constant.
        /// </summary>
        bool _isCdxAllow;
        bool _isComAllow;
        /// <summary>
        /// Raw text the user typed, either a numeric scrip code or a scrip ID.
        /// </summary>
        string _textScripCodeOrId;
        #endregion

        #endregion

        #region Properties

        /// <summary>
        /// The setter raises a change notice so the bound grid follows when loadGrid swaps in a
        /// new, sorted collection.
        /// </summary>
        public ObservableCollection<GroupWiseLimitsModel> GroupWiseLimitsCollection
        {
            get { return _groupWiseLimitsCollection; }
            set
            {
                _groupWiseLimitsCollection = value;
                NotifyPropertyChanged("GroupWiseLimitsCollection");
            }
        }

        /// <summary>
        /// Raises a change notice because decideAllowBlockSettingFromOldSave replaces the
        /// collection before it refills it.
        /// </summary>
        public ObservableCollection<ScripAllowed> AllowedScripCollection
        {
            get { return _allowedScripCollection; }
            set
            {
                _allowedScripCollection = value;
                NotifyPropertyChanged("AllowedScripCollection");
            }
        }

        /// <summary>
        /// Created lazily on first read, then the same command is reused.
        /// </summary>
        public RelayCommand SearchScrip => _searchScrip ?? (_searchScrip = new RelayCommand(search));
        /// <summary>
        /// The search method sets this before scrolling the view's grid to it.
        /// </summary>
        public ScripAllowed AORBScripSelected
        {
            get { return _AORBScripSelected; }
            set { _AORBScripSelected = value;NotifyPropertyChanged("AORBScripSelected");}
        }
        public List<string> ScripGrp
        {
            get { return _scripGrp; }
            set { _scripGrp = value;NotifyPropertyChanged("ScripGrp"); }
        }

        /// <summary>
        /// Set as a side effect of validation, so callers must not read it before
        /// IsValidScripOrIDForGWL has returned true.
        /// </summary>
        public string txtScripCode
        {
            get { return _txtScripCode; }
            set {  _txtScripCode = value;NotifyPropertyChanged("txtScripCode");}
        }

        /// <summary>
        /// The first read constructs the view model, which subscribes to the limit event, loads the
        /// group grid and applies the stored entitlements. The constructor is public, so instances
        /// built elsewhere are separate from this one.
        /// </summary>
        public static GroupWiseLimitsVM GetInstance
        {
            get
            {
                if (_currentInstance == null)
                {
                    _currentInstance = new GroupWiseLimitsVM();
                }
                return _currentInstance;
            }
        }

        #region Texr Block
        /// <summary>
        /// Holds the count of rows whose status equals ApplicationConstants.BLOCKED.
        /// </summary>
        public string BlockedCountText
        {
            get { return blockCount; }
            set
            {
                blockCount = value;
                 NotifyPropertyChanged("BlockedCountText");
            }
        }

        /// <summary>
        /// Holds the count of rows whose status equals ApplicationConstants.ALLOWED.
        /// </summary>
        public string AllowedCountText
        {
            get { return allowCount; }
            set
            {
                allowCount = value;
                NotifyPropertyChanged("AllowedCountText");
            }
        }

        public string ReplyText
        {
            get { return replyText; }
            set {replyText = value; NotifyPropertyChanged("ReplyText"); }
        }

      /// <summary>
      /// Escape closes the first open GroupWiseLimits window through closeWindow.
      /// </summary>
      public RelayCommand CloseWindowsOnEscape => _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(closeWindowsOnEscape));

      /// <summary>
      /// Hands the command parameter straight to CommonFunctions.SetWindowsLocation.
      /// </summary>
      public RelayCommand myLocationChanged => _myLocationChanged ?? (_myLocationChanged = new RelayCommand(xx => { CommonFunctions.SetWindowsLocation(xx); }) );
       
        #endregion

        #region Block\Allow CheckBox
        /// <summary>
        /// Bound category checkbox; a value of false means the matching IRP level was blocked by an
        /// applied entitlement.
        /// </summary>
        public bool isIRP2Checked
        {
            get { return _isIRP2Checked; }

            set
            {
                _isIRP2Checked = value;
                NotifyPropertyChanged("isIRP2Checked");
            }
        }

        public bool isIRP1Checked
        {
            get { return _isIRP1Checked; }
            set
            {
                _isIRP1Checked = value;
                NotifyPropertyChanged("isIRP1Checked");
            }
        }

        public bool isIRP0Checked
        {
            get { return _isIRP0Checked; }
            set
            {
                _isIRP0Checked = value;
                NotifyPropertyChanged("isIRP0Checked");
            }
        }

        /// <summary>
        /// Short-term ASM checkbox, cleared when ASM_ST1Block is set and matched against the ASMST
        /// field of master scrips.
        /// </summary>
        public bool isASM_ST1Checked
        {
            get { return _isASM_ST1Checked; }
            set
            {
                _isASM_ST1Checked = value;
                NotifyPropertyChanged("isASM_ST1Checked");
            }
        }

        public bool isASM_ST2Checked
        {
            get { return _isASM_ST2Checked; }
            set
            {
                _isASM_ST2Checked = value;
                NotifyPropertyChanged("isASM_ST2Checked");
            }
        }

        /// <summary>
        /// Long-term ASM checkbox, tied to the ASM_LT4Block flag and the ASM value 4.
        /// </summary>
        public bool isASM4Checked
        {
            get { return _isASM4Checked; }
            set
            {
                _isASM4Checked = value;
                NotifyPropertyChanged("isASM4Checked");
            }
        }

        public bool isASM3Checked
        {
            get { return _isASM3Checked; }
            set
            {
                _isASM3Checked = value;
                NotifyPropertyChanged("isASM3Checked");
            }
        }

        public bool isASM2Checked
        {
            get { return _isASM2Checked; }
            set
            {
                _isASM2Checked = value;
                NotifyPropertyChanged("isASM2Checked");
            }
        }

        public bool isASM1Checked
        {
            get { return _isASM1Checked; }
            set
            {
                _isASM1Checked = value;
                NotifyPropertyChanged("isASM1Checked");
            }
        }

        /// <summary>
        /// Cleared when SMS1Block is set; it matches scrips whose SMS field equals 1.
        /// </summary>
        public bool isSMS1Checked
        {
            get { return _isSMS1Checked; }
            set
            {
                _isSMS1Checked = value;
                NotifyPropertyChanged("isSMS1Checked");
            }
        }

        /// <summary>
        /// GSM checkbox, cleared by GSM6Block and matched against Filler2_GSM equal to 6.
        /// </summary>
        public bool isGSM6Checked
        {
            get { return _isGSM6Checked; }
            set
            {
                _isGSM6Checked = value;
                NotifyPropertyChanged("isGSM6Checked");
            }
        }

        public bool isGSM5Checked
        {
            get { return _isGSM5Checked; }
            set
            {
                _isGSM5Checked = value;
                NotifyPropertyChanged("isGSM5Checked");
            }
        }

        public bool isGSM4Checked
        {
            get { return _isGSM4Checked; }
            set
            {
                _isGSM4Checked = value;
                NotifyPropertyChanged("isGSM4Checked");
            }
        }

        public bool isGSM3Checked
        {
            get { return _isGSM3Checked; }
            set
            {
                _isGSM3Checked = value;
                NotifyPropertyChanged("isGSM3Checked");
            }
        }

        public bool isGSM2Checked
        {
            get { return _isGSM2Checked; }
            set
            {
                _isGSM2Checked = value;
                NotifyPropertyChanged("isGSM2Checked");
            }
        }

        public bool isGSM1Checked
        {
            get { return _isGSM1Checked; }
            set
            {
                _isGSM1Checked = value;
                NotifyPropertyChanged("isGSM1Checked");
            }
        }

        public bool isGSM0Checked
        {
            get { return _isGSM0Checked; }
            set
            {
                _isGSM0Checked = value;
                NotifyPropertyChanged("isGSM0Checked");
            }
        }
        /// <summary>
        /// Starts true and is cleared when groupBlock contains ApplicationConstants.CDX.
        /// </summary>
        public bool isCdxAllow
        {
            get { return _isCdxAllow; }
            set
            {
                _isCdxAllow = value;
                NotifyPropertyChanged("isCdxAllow");
            }
        }
        /// <summary>
        /// Starts true and is cleared when groupBlock contains ApplicationConstants.COMMODITY.
        /// </summary>
        public bool isComAllow
        {
          get { return _isComAllow; }
          set
          {
              _isComAllow = value;
              NotifyPropertyChanged("isComAllow");
          }
        }

        /// <summary>
        /// Search reads this and passes it to IsValidScripOrIDForGWL, which trims it.
        /// </summary>
        public string textScripCodeOrId
        {
            get { return _textScripCodeOrId; }
            set { _textScripCodeOrId = value; NotifyPropertyChanged("textScripCodeOrId"); }
        }
        #endregion

        #endregion

        /// <summary>
        /// Repeats the constructor's work on an existing instance: it makes new collections, sets
        /// every checkbox back to true, reloads the groups and reapplies entitlements. Each call
        /// adds GroupWiseLimitReceived to OnGroupwiseLimitReceive once more, on top of the
        /// constructor's subscription.
        /// </summary>
        public void DuplicateConstructor()
        {
            
            AllowedScripCollection = new ObservableCollection<ScripAllowed>();
            GroupWiseLimitsCollection = new ObservableCollection<GroupWiseLimitsModel>();
            // All categories begin as allowed; the entitlement pass may then clear some of them.
            isGSM5Checked  = isGSM6Checked  =true;
            isGSM4Checked =
            isGSM3Checked =
            isGSM2Checked =
            isGSM1Checked =
            isGSM0Checked = true;
            isASM4Checked =
            isASM3Checked =
            isASM2Checked =
            isASM1Checked = true;
            isIRP2Checked =
            isIRP1Checked=
            isIRP0Checked = true;
            isSMS1Checked = true;
            isASM_ST2Checked = isASM_ST1Checked = true;
            isComAllow = isCdxAllow = true;
            // After this, every group-limit message runs GroupWiseLimitReceived against the
            // current group collection.
            MemoryManager.OnGroupwiseLimitReceive += GroupWiseLimitReceived;
            ReplyText = string.Empty;

            // loadGrid must come first, because the entitlement step marks every group Allowed and
            // then blocks some of them, and those statuses must land on the loaded collection, not
            // on one that loadGrid would then replace.
            loadGrid();
            decideAllowBlockSettingFromOldSave();
        }

        string defaultBroadcastString = string.Empty;
        /// <summary>
        /// Prepares a fresh view: empty collections, all category checkboxes true, the event
        /// handler attached, then groups loaded and stored entitlements applied.
        /// </summary>
        public GroupWiseLimitsVM()
        {
            //Create Collection
            AllowedScripCollection = new ObservableCollection<ScripAllowed>();
            GroupWiseLimitsCollection = new ObservableCollection<GroupWiseLimitsModel>();
            // Every flag starts true, so a category stays checked unless some applied entitlement
            // blocks it.
            isGSM5Checked = isGSM6Checked = true;
            isGSM4Checked =
            isGSM3Checked =
            isGSM2Checked =
            isGSM1Checked =
            isGSM0Checked = true;
            isASM4Checked =
            isASM3Checked =
            isASM2Checked =
            isASM1Checked = true;
            isIRP2Checked =
            isIRP1Checked =
            isIRP0Checked = true;
            isSMS1Checked = true;
            isASM_ST2Checked = isASM_ST1Checked = true;
            isComAllow = isCdxAllow = true;
            // Subscribed once per constructed instance.
            MemoryManager.OnGroupwiseLimitReceive += GroupWiseLimitReceived;
            ReplyText = string.Empty;

            // Same order as in DuplicateConstructor: the groups are loaded before the entitlements
            // mark their statuses.
            loadGrid();
            decideAllowBlockSettingFromOldSave();
        }

        #region To Close Windows
        /// <summary>
        /// Finds the first open GroupWiseLimits window. When none is open, RemoveFromWindowsDict
        /// receives null and Close is skipped by the null-conditional call.
        /// </summary>
        private void closeWindow()
        {
            GroupWiseLimits win = Application.Current.Windows.OfType<GroupWiseLimits>().FirstOrDefault();
            CommonFunctions.RemoveFromWindowsDict(win?.Name);
            win?.Close();
        }

        private void closeWindowsOnEscape(object xx)
        {
            closeWindow();
        }
        #endregion

        /// <summary>
        /// Accepts either a numeric code or a scrip ID, and on success writes the resolved code
        /// into txtScripCode; on failure it sets ReplyText and returns false. Example: "500325"
        /// parses as an int, and a non-empty ID lookup in UPConstants.UPSegment makes txtScripCode
        /// "500325". A value such as "ABC" goes to the ID lookup, where a result of 0 means not
        /// found.
        /// </summary>
        private bool IsValidScripOrIDForGWL(string scripOrID)
        {
            int scripCode = 0;
            // Trimming first makes input that is only whitespace count as empty. Trim would throw
            // on null, and search checks for null or empty before calling here.
            scripOrID = scripOrID.Trim();

            if (string.IsNullOrEmpty(scripOrID))
            {
                ReplyText = "Invalid Scrip Code!";
                return false;
            }
            // Only text that fits in an int takes the code path. For example, "9999999999" fails
            // int.TryParse and is looked up as a scrip ID instead.
            bool isScripCode = int.TryParse(scripOrID, out scripCode);
            if (!isScripCode)//ScripID Passed
            {
                long tempScripCode = CommonFunctions.GetScripCodeFromScripID(scripOrID);//Get Scripe Code From Scrip ID.
                if (tempScripCode == 0)
                {
                    ReplyText = "Invalid Scrip Code!";
                    return false;
                }

                txtScripCode = tempScripCode.ToString();
            }
            else//ScripCode Passed
            {
              // A numeric code counts as valid only if a scrip ID exists for it in
              // UPConstants.UPSegment.
              string ScripId  = CommonFunctions.GetScripId(Convert.ToInt64(scripOrID), UPConstants.UPSegment);//Getting ScripID From Scrip Provided in ScripId Box
              if (string.IsNullOrEmpty(ScripId))
              {
                  ReplyText = "Invalid Scrip Code!";
                  return false;
              }
              txtScripCode = scripOrID;
            }
            return true;

        }


        /// <summary>
        /// Resolves the typed code or ID, then selects and scrolls to the matching row in the scrip
        /// grid. It only finds scrips that the entitlement pass placed in AllowedScripCollection; a
        /// valid master scrip with no row there still gets "Invalid Scrip Code!".
        /// </summary>
        private void search(object obj)
        {

            //Reset 
            ReplyText = string.Empty;
            // Clearing these first means an early return leaves no stale message or code from a
            // previous search.
            txtScripCode = string.Empty;

            //Proceed only if Scrip Code is not null
            if (string.IsNullOrEmpty(textScripCodeOrId))
            {
                // The message text comes from the application resource "lSelectCriteria".
                ReplyText = Application.Current.FindResource("lSelectCriteria").ToString();
            }
            else{
                //Check if Given Scrip is Valid Scrip
                bool isValidScrip = IsValidScripOrIDForGWL(textScripCodeOrId);
                // The validator has already set ReplyText, so returning here shows its message.
                if (!isValidScrip)
                    return;

                //ProceedingForm
                if (Convert.ToInt64(txtScripCode) != 0 || !string.IsNullOrEmpty(txtScripCode))
                {
                    GroupWiseLimits win = Application.Current.Windows.OfType<GroupWiseLimits>().FirstOrDefault();
                    string SegmentId=CommonFunctions.GetSegmentID(Convert.ToInt64(txtScripCode));

                    //Select The passed Scip-Code If its Allowed or Blocked
                    if (AllowedScripCollection != null && AllowedScripCollection.Count > 0)
                    {
                        // Matches rows by numeric code; the row's status does not matter.
                        if (AllowedScripCollection.Any(y => y.ScripCode == Convert.ToInt64(txtScripCode)))
                        {
                            // FirstOrDefault returns the first row with the code, which is the one
                            // selected even if fillGridFromScripBase added the same code more than
                            // once.
                            int index = AllowedScripCollection.IndexOf(AllowedScripCollection.Where(y => y.ScripCode == Convert.ToInt64(txtScripCode)).FirstOrDefault());//Select the Passed Scip Code Index if its Allowed or Blocked
                            if (index != -1)
                            {
                                AORBScripSelected = AllowedScripCollection[index];//Select the .ScrollIntoView Index
                                if (win != null)
                                {
                                    // The scroll and focus act on the view's myGrid directly and
                                    // need the window to be open; the selection is still set when
                                    // it is not.
                                    win.myGrid.ScrollIntoView(AORBScripSelected);//Seclect The Scip
                                    win.myGrid.Focus();//Focus Selected 
                                }
                            }
                        }
                        else
                        {
                            ReplyText = "Invalid Scrip Code!";
                        }
                    }
                    else
                    {
                        // An empty scrip grid, which is the case when the stored RMS setting is
                        // not the true string, makes every search report an invalid code.
                        ReplyText = "Invalid Scrip Code!";
                    }

                }

            }
        }

        /// <summary>
        /// Rebuilds the scrip grid from stored entitlements, but only when the saved RMS setting,
        /// uppercased, equals ApplicationConstants.TrueString. Otherwise the scrip grid stays
        /// empty, the counts stay unset and every checkbox stays true.
        /// </summary>
        void decideAllowBlockSettingFromOldSave()
        {

            string oldRMSSetting = MainWindowVM.parser.GetSetting(ApplicationConstants.RmsSetting, ApplicationConstants.RmsSettingKey);//( Allow Or Block For New OERS Broadcast)


            if (oldRMSSetting != null && oldRMSSetting.ToUpper() == ApplicationConstants.TrueString)
            {
                // All is used only for its side effect: the lambda returns true so every group is
                // visited and set to Allowed before any groupBlock entry blocks it again.
                GroupWiseLimitsCollection.All(x => { x.Status = Status.Allowed.ToString(); return true; });
                // Starts from an empty grid, so rows come only from the passes below.
                AllowedScripCollection = new ObservableCollection<ScripAllowed>();

                string sessionMemberId = MarketWatch.Shared.SessionData.GETInstance.MemberId.ToString();
                string sessionTraderId = MarketWatch.Shared.SessionData.GETInstance.TraderId.ToString();
                // The first pass uses the trader key built from the session's TraderId;
                // Convert.ToInt32 throws if the ID does not fit in an int.
                var key = new KeyValuePair<string, int>(ApplicationConstants.TRADER, Convert.ToInt32(sessionTraderId));

                //find the scrips level based on precedence trader then member for new setting(oers broadcast) 
                //Logic  : check for trader oers boadcast, if present only apply tarder setting and ignore  member broadcast, else apply member setting
                int i = 1;
                // Runs at most two passes: trader, then member. The member pass is skipped only
                // when a trader entry exists with isMemberLevelApply false. Example: a trader
                // entry with isMemberLevelApply true applies both passes, and the member pass
                // merges its rows into the trader pass's grid.
                while (i <= 2)
                {
                    if (i != 1)
                    {//for Default setting from old save
                        key = new KeyValuePair<string, int>(ApplicationConstants.MEMBER, Convert.ToInt32(sessionMemberId));
                        var traderKey = new KeyValuePair<string, int>(ApplicationConstants.TRADER, Convert.ToInt32(sessionTraderId));
                        if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(traderKey) && !MasterSharedMemory.objScripEntitlementDictBase[traderKey].isMemberLevelApply)
                        {
                            break;
                        }
                    }
                    // A key that has no entry returns at once inside the called method, so a
                    // missing trader record simply leads to the member pass.
                    block_allow_percentage_scrip_obers_braodcast_new_rms_no1(key);
                    i++;
                }


            }
                
        }

        /// <summary>
        /// Appends one Blocked row per master scrip, using its code and group name. It does not
        /// check for rows that already exist, so a scrip that matches two blocked categories, such
        /// as GSM1 and ASM2, gets two rows.
        /// </summary>
        private void fillGridFromScripBase(List<ScripMasterBase> v)
        { 
            int count = v.Count; 
            for (int i = 0; i < count; i++)
            {
                var temp = new ScripAllowed();
                temp.ScripCode = v[i].ScripCode;
                temp.Group = v[i].GroupName;
                temp.Status = Status.Blocked.ToString();
                AllowedScripCollection.Add(temp);
             
            }
        }

        /// <summary>
        /// Applies one entitlement record to the grids and checkboxes. The order is: category
        /// blocks add Blocked rows, the explicit allow list adds rows or flips them to Allowed, the
        /// explicit block list adds only rows that are missing, then counts are recomputed and the
        /// groups named in groupBlock are marked Blocked.
        /// </summary>
        private void block_allow_percentage_scrip_obers_braodcast_new_rms_no1(KeyValuePair<string,int> key)
        {
            // Only records that exist are applied; every later indexer lookup on key relies on
            // this check.
            if (!MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(key)) return;
            // A member record is applied only if some entry keyed by the session TraderId, under
            // any key string, has isMemberLevelApply set, or failing that, if the member's own
            // record has isMemberLevelApplyAdmin set.
            if (key.Key == ApplicationConstants.MEMBER)
            {
                bool isTraderPresentInScripEntitlementDictBase = false; ;
                //if current logined user is trader then check his ancestor setting(member setting is ancestor of trader), 
                //if ancestor setting is not present then go for default setting (member setting) 
                foreach (var item in MasterSharedMemory.objScripEntitlementDictBase)
                {
                    if (item.Key.Value == userDetails.GETInstance.TraderId)
                    {
                        if(item.Value.isMemberLevelApply)
                        {
                            isTraderPresentInScripEntitlementDictBase = true;
                            break;
                        }
                    }
                }
                if (!isTraderPresentInScripEntitlementDictBase)
                {
                    // When this runs from decideAllowBlockSettingFromOldSave, the default key
                    // equals the member key already checked above, so the indexer finds it.
                    var default_key = new KeyValuePair<string, int>(ApplicationConstants.MEMBER, Convert.ToInt32(userDetails.GETInstance.MemberId.ToString()));
                    if (!MasterSharedMemory.objScripEntitlementDictBase[default_key].isMemberLevelApplyAdmin) return;
                }

            }
                #region GSM

                #region GSM0
                // if GSM0 is Block then Block the grps into Group wise limits and store into AllowedScripCollection and put all the scrips into BlockedScripCollection
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM0Block)
                {
                    var GSM0Block = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                      .Where(p => p.Filler2_GSM == 0);
                    fillGridFromScripBase(GSM0Block.ToList());
                    isGSM0Checked = false;
                }
                #endregion

                #region GSM1
                // Same pattern for GSM level 1.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM1Block)
                {
                    List<ScripMasterBase> GSM1Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                              where p.Filler2_GSM == 1
                              select p).ToList();
                    fillGridFromScripBase(GSM1Block);
                    isGSM1Checked = false;
                }
                #endregion

                #region GSM2
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM2Block)
                {
                    List<ScripMasterBase> GSM2Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                              where p.Filler2_GSM== 2
                              select p).ToList();
                    fillGridFromScripBase(GSM2Block);
                    isGSM2Checked = false;
                }
                #endregion

                #region GSM3
                // Same pattern for GSM level 3.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM3Block)
                {
                    List<ScripMasterBase> GSM3Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                           where p.Filler2_GSM == 3
                              select p).ToList();
                    fillGridFromScripBase(GSM3Block);
                    isGSM3Checked = false;
                }
                #endregion

                #region GSM4
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM4Block)
                {
                    List<ScripMasterBase> GSM4Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                              where p.Filler2_GSM == 4
                              select p).ToList();
                    fillGridFromScripBase(GSM4Block);
                    isGSM4Checked = false;
                }
                #endregion

                #region GSM5
                // GSM levels 5 and 6 follow the same pattern.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM5Block)
                {
                    List<ScripMasterBase> GSM5Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                              where p.Filler2_GSM == 5
                                                 select p).ToList();
                    fillGridFromScripBase(GSM5Block);
                    isGSM5Checked = false;
                }
                #endregion

                #region GSM6
                if (MasterSharedMemory.objScripEntitlementDictBase[key].GSM6Block)
                {
                    List<ScripMasterBase> GSM6Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                              where p.Filler2_GSM == 6
                                                       select p).ToList();
                    fillGridFromScripBase(GSM6Block);
                    isGSM6Checked = false;
                }
                #endregion

                #endregion

                #region ASM
                #region ASM_LT1
                // Long-term ASM flags map onto the ASM field: LT1 matches ASM == 1 and clears
                // isASM1Checked, and so on up to LT4.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_LT1Block)
                {
                    List<ScripMasterBase> ASM_LT1Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                                                 where p.ASM == 1
                                                        select p).ToList();
                    fillGridFromScripBase(ASM_LT1Block);
                    isASM1Checked = false;
                }
                #endregion

                #region ASM_LT2
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_LT2Block)
                {
                    List<ScripMasterBase> ASM_LT2Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                          where p.ASM == 2
                                                          select p).ToList();
                    fillGridFromScripBase(ASM_LT2Block);
                    isASM2Checked = false;
                }
                #endregion

                #region ASM_LT3
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_LT3Block)
                {
                    List<ScripMasterBase> ASM_LT3Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                          where p.ASM == 3
                                                          select p).ToList();
                    fillGridFromScripBase(ASM_LT3Block);
                    isASM3Checked = false;
                }
                #endregion

                #region ASM_LT4
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_LT4Block)
                {
                    List<ScripMasterBase> ASM_LT4Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                          where p.ASM == 4
                                                          select p).ToList();
                    fillGridFromScripBase(ASM_LT4Block);
                    isASM4Checked = false;
                }
                #endregion
                #endregion

                #region IRP

                #region IRP0
                // IRP levels 0 to 2 are matched against the IRP field of each master scrip.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].IRP0Block)
                {
                    List<ScripMasterBase> IRP0Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                                   where p.IRP == 0
                                                       select p).ToList();
                    fillGridFromScripBase(IRP0Block);
                    isIRP0Checked = false;
                }
                #endregion

                #region IRP1
                if (MasterSharedMemory.objScripEntitlementDictBase[key].IRP1Block)
                {
                    List<ScripMasterBase> IRP1Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                       where p.IRP == 1
                                                       select p).ToList();
                    fillGridFromScripBase(IRP1Block);
                    isIRP1Checked = false;
                }
                #endregion

                #region IRP2
                if (MasterSharedMemory.objScripEntitlementDictBase[key].IRP2Block)
                {
                    List<ScripMasterBase> IRP2Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                       where p.IRP == 2
                                                       select p).ToList();

                    fillGridFromScripBase(IRP2Block);
                    isIRP2Checked = false;
                }
                #endregion

                #endregion

                #region SMS
                // Only SMS level 1 is handled; it matches scrips whose SMS field equals 1.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].SMS1Block)
                {
                    List<ScripMasterBase> SMS1Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                       where p.SMS == 1
                                                       select p).ToList();
                    fillGridFromScripBase(SMS1Block);
                    isSMS1Checked = false;
                }
                #endregion

                #region ASM_ST

                // Short-term ASM stages 1 and 2 are matched against the ASMST field.
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_ST1Block)
                {
                    List<ScripMasterBase> ASM_ST1Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                          where p.ASMST == 1
                                                          select p).ToList();
                    fillGridFromScripBase(ASM_ST1Block);
                    isASM_ST1Checked = false;
                }
                if (MasterSharedMemory.objScripEntitlementDictBase[key].ASM_ST2Block)
                {
                    List<ScripMasterBase> ASM_ST2Block = (from p in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values
                                                          where p.ASMST == 2
                                                          select p).ToList();
                    fillGridFromScripBase(ASM_ST2Block);
                    isASM_ST2Checked = false;
                }
                #endregion
                
                #region Scrip-Wise allow

                // Explicit allow entries are stored as strings and converted with Convert.ToInt64,
                // which throws on text that is not numeric.
                int Count = MasterSharedMemory.objScripEntitlementDictBase[key].allowScrips.Count;

                if(Count>0)

                {
                    List<string> allow = MasterSharedMemory.objScripEntitlementDictBase[key].allowScrips;


                    for (int i = 0; i < Count; i++)
                    {
                        var temp = new ScripAllowed(); temp.ScripCode = Convert.ToInt64(allow[i]);
                        string exchange = CommonFunctions.GetSegmentID(temp.ScripCode);
                        // The group shown for each row is looked up by code in
                        // UPConstants.UPSegment, using the segment found for that code.
                        temp.Group = CommonFunctions.GetGroupName(temp.ScripCode, UPConstants.UPSegment, exchange);
                        temp.Status = Status.Allowed.ToString();
                        string isValidScrip = string.Empty;
                        // Entries that fail ValidateScripCode1 are skipped; the same string is
                        // passed for both ref arguments.
                        if (Validations.ValidateScripCode1(Convert.ToString(temp.ScripCode), ref isValidScrip, ref isValidScrip))
                        {
                            // If a row for the code already exists, for example one added as
                            // Blocked by a category, only its status is set to Allowed. So an
                            // explicit allow overrides a category block, and updates just the
                            // first matching row.
                            var index = AllowedScripCollection.IndexOf(AllowedScripCollection.Where(x => x.ScripCode == Convert.ToInt64(temp.ScripCode)).FirstOrDefault());
                            if (index == -1) AllowedScripCollection.Add(temp);
                            else AllowedScripCollection[index].Status = temp.Status;
                        }
                    }
                }

                #endregion

                #region Scrip-Wise Block

                // Explicit block entries are added only when no row for the code exists. Example:
                // a code that is in both allowList and BlockedScripList of one record ends up
                // Allowed, since the allow loop ran first.
                int BCount = MasterSharedMemory.objScripEntitlementDictBase[key].BlockedScripList.Count;
                if (BCount > 0)
                {
                    List<string> block = MasterSharedMemory.objScripEntitlementDictBase[key].BlockedScripList;
                    for (int i = 0; i < BCount; i++)
                    {
                      var temp = new ScripAllowed(); temp.ScripCode = Convert.ToInt64(block[i]);
                      string exchange = CommonFunctions.GetSegmentID(temp.ScripCode);
                      temp.Group = CommonFunctions.GetGroupName(temp.ScripCode, UPConstants.UPSegment, exchange);
                      temp.Status = Status.Blocked.ToString();
                      string isValidScrip = string.Empty;
                      if (Validations.ValidateScripCode1(Convert.ToString(temp.ScripCode), ref isValidScrip, ref isValidScrip))
                      {
                          // A code already in the grid keeps its existing status, so an explicit
                          // block never turns an Allowed row back to Blocked.
                          if (AllowedScripCollection.IndexOf(AllowedScripCollection.Where(x => x.ScripCode == Convert.ToInt64(temp.ScripCode)).FirstOrDefault()) == -1)
                              AllowedScripCollection.Add(temp);
                      }
                    }
                }
                #endregion

                #region count
                // Counts are recomputed from the whole grid after every pass, so after both passes
                // they reflect the merged result. Rows whose status matches neither constant are
                // counted in neither total.
                var CnAllow = AllowedScripCollection.Where(x => x.Status == ApplicationConstants.ALLOWED).Count();
                AllowedCountText = CnAllow.ToString();
                CnAllow = AllowedScripCollection.Where(x => x.Status == ApplicationConstants.BLOCKED).Count();
                BlockedCountText = CnAllow.ToString();
                #endregion

                #region Set List,Comm and CDX
                // groupBlock names groups to block, plus the CDX and COMMODITY markers that clear
                // the two segment checkboxes.
                int SG = MasterSharedMemory.objScripEntitlementDictBase[key].groupBlock.Count;
                if (SG > 0)
                {
                    var StrList = MasterSharedMemory.objScripEntitlementDictBase[key].groupBlock;
                    if (StrList.Contains(ApplicationConstants.CDX)) isCdxAllow = false;
                    if (StrList.Contains(ApplicationConstants.COMMODITY)) isComAllow = false;
                    if (GroupWiseLimitsCollection.Count > 0)
                    {
                        for (int i = 0; i < SG; i++)
                        {
                            // Group names that are not in the loaded group grid are ignored. A
                            // group blocked by the trader pass stays Blocked through the member
                            // pass, because nothing here sets a group back to Allowed.
                            if (GroupWiseLimitsCollection.Any(x => x.Group == StrList[i]))
                            {
                                int index = GroupWiseLimitsCollection.IndexOf(GroupWiseLimitsCollection.Where(x => x.Group == StrList[i]).FirstOrDefault());
                                if (index < 0)
                                {
                                    continue;
                                }
                                GroupWiseLimitsCollection[index].Status = Status.Blocked.ToString();
                            }
                        }
                    }
                }

                #endregion

                

            
        }

        /// <summary>
        /// Handles a limit message by matching its Group against the loaded groups and copying only
        /// BuyValue, SellValue, AvlBuy and AvlSell onto the existing row. A group not in the grid
        /// is ignored, and no row is ever added here.
        /// </summary>
        private void GroupWiseLimitReceived(GroupWiseLimitsModel temp)
        {
            // IndexOf of FirstOrDefault gives -1 when no group matches, which the check below
            // relies on.
            int index1 =
            GroupWiseLimitsCollection.IndexOf(GroupWiseLimitsCollection.Where(x => x.Group == temp.Group).FirstOrDefault());
            if (index1 != -1)
            {
                    GroupWiseLimitsCollection[index1].BuyValue = temp.BuyValue;
                    GroupWiseLimitsCollection[index1].SellValue = temp.SellValue;
                    GroupWiseLimitsCollection[index1].AvlBuy = temp.AvlBuy;
                    GroupWiseLimitsCollection[index1].AvlSell = temp.AvlSell;
            }
        }


        /// <summary>
        /// Fills the group grid from MasterSharedMemory.GroupWiseLimitDict and sorts it by Group
        /// name. Any exception is logged and swallowed, leaving whatever rows were added before the
        /// failure, unsorted.
        /// </summary>
        private void loadGrid()
        {
            try
            {
                // The collection is new and empty, so the Clear that follows has nothing to
                // remove.
                GroupWiseLimitsCollection = new ObservableCollection<GroupWiseLimitsModel>();

                #region Clear and obtain scrip details
                GroupWiseLimitsCollection.Clear();
                foreach (var temp in MasterSharedMemory.GroupWiseLimitDict)
                {
                    // The dictionary's model objects are added themselves, so
                    // GroupWiseLimitReceived and the entitlement pass change those same objects.
                    GroupWiseLimitsCollection.Add(temp.Value);
                }
                #endregion

                //Sort the collection.
                GroupWiseLimitsCollection = new ObservableCollection<GroupWiseLimitsModel>(GroupWiseLimitsCollection.OrderBy(x => x.Group));
            }
            catch (Exception eX)
            {
                // The error is logged with -1 and the text from UPConstants.SJ_LoadActiveGrid().
                ExceptionUtility.LogError(eX, -1, UPConstants.SJ_LoadActiveGrid());
            }
        }



    }
}
