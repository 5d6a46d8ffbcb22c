/*
 * Edits one member's or trader's scrip entitlement record: blocked scrip codes, blocked groups,
 * scrips allowed inside blocked groups, and surveillance-level block flags. The form keeps its
 * working copy in three private lists and the bound flag properties. Each successful edit command
 * copies the whole form into MasterSharedMemory.objScripEntitlementDictBase under a (level,
 * numeric id) key. An upload of a 23-column text file stages parsed lines in a static dictionary.
 * It commits them, by full replace or merge, only when no line produced an error or warning.
 * Exports write the shared records in that layout, or list every master scrip by surveillance
 * category.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Admin;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Shared;
using CommonFrontEnd.ViewModel.Trade;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.ViewModel.Admin
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SingletonClass = MarketWatch.Shared.SessionData;
    /// <summary>
    /// Normally reached through GetInstance. Its state outlives the window, because the close
    /// command only hides the window. The form fields are the working copy, and the shared
    /// dictionary entry for the selected id is the stored copy. Saving after every edit and
    /// reloading after every change of selection keep the two equal. Code that changes one without
    /// the other leaves the window showing stale data.
    /// </summary>
    public class ScripBlockUnblockVM : BaseViewModel
    {

        #region Variables

        /// <summary>
        /// Per-line upload counters. WarningCount and ErrorCount are reset to zero before each
        /// non-blank line, so after the loop they describe only the last line processed. An error
        /// keeps the line out of the staging dictionary; a warning does not. They are static, so
        /// every instance shares them.
        /// </summary>
        public static int WarningCount;
        /// <summary>
        /// Line counts for the whole upload, reset once the header has passed. A line adds one to
        /// TotalErrorCount if it had any error and one to TotalWarningCount if it had any warning,
        /// however many checks failed. Example: three bad lines, one of which also carries a
        /// warning, end with TotalErrorCount 3 and TotalWarningCount 1.
        /// </summary>
        public static int TotalErrorCount;
        public static int TotalWarningCount;
        public static int ErrorCount;
        #endregion

        #region Concurrent Dictionary  
        /// <summary>
        /// Staging area for the upload, keyed like the shared dictionary by (level text, numeric
        /// id). It is cleared at the start of each upload, before the file dialog opens, so even a
        /// cancelled upload discards lines staged earlier. Each constructor call replaces it with a
        /// new dictionary. Lines are added with TryAdd, so when two lines share a key the first is
        /// kept and the later one is dropped without a message.
        /// </summary>
        public static ConcurrentDictionary<KeyValuePair<string, int>, ScripEntitlementModel>
            oScripEntitlementLocalMemoryUpload;
        #endregion

        #region Local Variables

        DataAccessLayer dataAccessLayer;

        #region File Validation Variables
        /// <summary>
        /// Header row written as the first line of both the template and the export. Its 23
        /// comma-separated names give the column order that the upload parser and ExecuteExport
        /// use. The order is: level, id, member-level flag, the three '/'-separated lists, then 17
        /// flags as GSM 0-6, SMS, ASM LT 1-4, IRP 0-2 and ASM ST 1-2. In the file a flag is 1 for
        /// allow and 0 for block, the reverse of the model's Block booleans.
        /// </summary>
        private const string txtMessage = "Level(Member/Trader) (Max 10 characters)," +
            "Level ID(Trader ID/Member ID) (Max 30 characters),Member Level Apply Yes (1)/ No (0)," +
            "Block Scrips Codes(Max 20 for Trader/1000 for Member - Scrips separated by '/')," +
            "Block Groups (Max 15 groups Scrips separated by '/')," +
            "Allowed scrips Codes within block groups (Max 20 scrips Scrips separated by '/')," +
            "GSM Level 0 ( 0 - Block/ 1 - Allow),	GSM Level 1 ( 0 - Block/ 1 - Allow)," +
            "GSM Level 2 ( 0 - Block/ 1 - Allow),GSM Level 3 ( 0 - Block/ 1 - Allow)," +
            "GSM Level 4 ( 0 - Block/ 1 - Allow),GSM Level 5 ( 0 - Block/ 1 - Allow)," +
            "GSM Level 6 ( 0 - Block/ 1 - Allow),SMS ( 0 - Block/ 1 - Allow)," +
            "ASM LT 1 ( 0 - Block/ 1 - Allow),ASM LT 2 ( 0 - Block/ 1 - Allow)," +
            "ASM LT 3 ( 0 - Block/ 1 - Allow),ASM LT 4 ( 0 - Block/ 1 - Allow)," +
            "IRP 0 ( 0 - Block/ 1 - Allow),IRP 1 ( 0 - Block/ 1 - Allow)," +
            "IRP 2 ( 0 - Block/ 1 - Allow),ASM ST 1 ( 0 - Block/ 1 - Allow)," +
            "ASM ST 2 ( 0 - Block/ 1 - Allow)";
        #endregion File Validation Variables

        private bool isMemberSelected1;
        private bool isTraderSelected1;
        private bool isApplyMemberLevelBlocking1;
        private string BlockGroup1;
        /// <summary>
        /// Backing fields of the surveillance checkboxes. True means the level is blocked for the
        /// selected member or trader. Each maps one-to-one to the ScripEntitlementModel Block field
        /// of the same level; for example, blockASM_STLevel21 maps to ASM_ST2Block.
        /// </summary>
        private bool blockGsmLevel01;
        private bool blockGsmLevel11;
        private bool blockGsmLevel21;
        private bool blockGsmLevel31;
        private bool blockGsmLevel41;
        private bool blockGsmLevel51;
        private bool blockGsmLevel61;
        private bool blockSmsLevel11;
        private bool blockASM_LTLevel11;
        private bool blockASM_LTLevel21;
        private bool blockASM_LTLevel31;
        private bool blockASM_LTLevel41;
        private bool blockASM_STLevel11;
        private bool blockASM_STLevel21;
        private bool blockIRPLevel01;
        private bool blockIRPLevel11;
        private bool blockIRPLevel21;
        private string BlockScripCodeID1;
        private string BlockedScrips1;
        private string txtAllowedScrip1;
        private string txtAllowedScripCDID1;
        /// <summary>
        /// incremental and FullReplace choose how a clean upload is committed. FullReplace is
        /// tested first, so it wins when both are true. ExecuteUpload sets incremental back to true
        /// when it finishes without an early return, but leaves FullReplace as it is.
        /// </summary>
        private bool incremental1;
        private bool FullReplace1;
        private string ReplyMessage1;
        /// <summary>
        /// Items of the id combo box. In member mode this is the session member id alone; in trader
        /// mode it is every trader id from the trader entitlement dictionary, ordered by dictionary
        /// key.
        /// </summary>
        private ObservableCollection<string> MemberTraderList1;
        private ObservableCollection<string> GroupList1;
        private string MemberTraderSelected1;
        private string GroupSelected1;
        /// <summary>
        /// Set to MsgStrings.Collapsed in member mode and to MsgStrings.Visible in trader mode.
        /// Only the constructor, ExecuteMemberMain and TraderMain change it.
        /// </summary>
        private string IsApplyMemberLevelBlockingVisible1;
        #endregion Local Variables
        #region Custom Variables

        #region Grid Properties
        /// <summary>
        /// Holds one text block per file line that had errors or warnings in the last upload.
        /// ExecuteUpload assigns a new collection instead of clearing this one, so anything still
        /// holding the previous reference keeps the old entries; read it through the property after
        /// an upload. Any entry in it stops the commit.
        /// </summary>
        public static ObservableCollection<string> ErrorCollection { get; set; } =
            new ObservableCollection<string>();
        #endregion Grid Properties
        #region Global Variables

        /// <summary>
        /// Lazily created shared instance. The constructor reads the session member id,
        /// MasterSharedMemory.GroupWiseLimitDict and objScripEntitlementDictBase, so the first read
        /// must come after those are loaded. An exception rethrown from PopulateGroup leaves this
        /// field null, so the next read tries again.
        /// </summary>
        private static ScripBlockUnblockVM scripBlockUnblockVM;
        /// <summary>
        /// The constructor is public as well. Every instance it makes replaces the static staging
        /// dictionary and reads the same shared records.
        /// </summary>
        public static new ScripBlockUnblockVM GetInstance
        {
            get
            {
                if (scripBlockUnblockVM == null)
                {
                    scripBlockUnblockVM = new ScripBlockUnblockVM();
                }
                return scripBlockUnblockVM;
            }
        }
        #endregion
        #region Binding Objects
        /// <summary>
        /// Member or trader mode. It decides which key level the save, load and allow paths build
        /// (Member_Level or Trader_Level) and which size limit applies when blocking scrips. The
        /// constructor sets it to true, and nothing else in this class sets it, so switching to
        /// trader mode comes through the binding.
        /// </summary>
        public bool isMemberSelected
        {
            get { return isMemberSelected1; }
            set { isMemberSelected1 = value; NotifyPropertyChanged(nameof(isMemberSelected)); }
        }
        public bool isTraderSelected
        {
            get { return isTraderSelected1; }
            set { isTraderSelected1 = value; NotifyPropertyChanged(nameof(isTraderSelected)); }
        }
        /// <summary>
        /// Stored as the record's isMemberLevelApply and exported as 1 or 0. Clear_FormFields and
        /// TraderMain set it to true. When traders exist, loading the trader list sets it to false
        /// afterwards.
        /// </summary>
        public bool isApplyMemberLevelBlocking
        {
            get { return isApplyMemberLevelBlocking1; }
            set { isApplyMemberLevelBlocking1 = value; NotifyPropertyChanged(nameof(isApplyMemberLevelBlocking)); }
        }
        /// <summary>
        /// Display text of groupBlock joined with '/'. Only the group commands and the load path
        /// change it. Saving reads groupBlock, never this text, so editing the text alone changes
        /// nothing stored.
        /// </summary>
        public string BlockGroup
        {
            get { return BlockGroup1; }
            set { BlockGroup1 = value; NotifyPropertyChanged(nameof(BlockGroup)); }
        }
        /// <summary>
        /// The setter stores the value only while an id is selected, but raises the change
        /// notification either way, so a bound checkbox can read back the old value and revert.
        /// With no id selected it also writes the id-required message into ReplyMessage. Every
        /// level flag below uses the same guard, so Clear_FormFields and the load path cannot
        /// change these flags while the selection is empty.
        /// </summary>
        public bool blockGsmLevel0
        {
            get { return blockGsmLevel01; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel01 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel0));
            }
        }
        /// <summary>
        /// GSM flags 1 to 6 follow the same pattern as level 0. Flag n matches master GSM value n
        /// in the allow check and is read from upload column index 6 + n; for example, GSM 6 is
        /// index 12.
        /// </summary>
        public bool blockGsmLevel1
        {
            get { return blockGsmLevel11; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel11 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel1));
            }
        }
        public bool blockGsmLevel2
        {
            get { return blockGsmLevel21; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel21 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel2));
            }
        }
        public bool blockGsmLevel3
        {
            get { return blockGsmLevel31; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel31 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel3));
            }
        }
        public bool blockGsmLevel4
        {
            get { return blockGsmLevel41; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel41 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel4));
            }
        }
        public bool blockGsmLevel5
        {
            get { return blockGsmLevel51; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel51 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel5));
            }
        }
        public bool blockGsmLevel6
        {
            get { return blockGsmLevel61; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockGsmLevel61 = value;
                }
                NotifyPropertyChanged(nameof(blockGsmLevel6));
            }
        }
        /// <summary>
        /// Same guard as blockGsmLevel0. This is the only SMS flag: the allow check matches it to
        /// master SMS value 1, and the upload reads it from column index 13.
        /// </summary>
        public bool blockSmsLevel1
        {
            get { return blockSmsLevel11; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockSmsLevel11 = value;
                }
                NotifyPropertyChanged(nameof(blockSmsLevel1));
            }
        }
        /// <summary>
        /// ASM_LT flags 1 to 4 match master ASM values 1 to 4 in the allow check, and are read from
        /// upload column indices 14 to 17.
        /// </summary>
        public bool blockASM_LTLevel1
        {
            get { return blockASM_LTLevel11; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_LTLevel11 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_LTLevel1));
            }
        }
        public bool blockASM_LTLevel2
        {
            get { return blockASM_LTLevel21; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_LTLevel21 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_LTLevel2));
            }
        }
        public bool blockASM_LTLevel3
        {
            get { return blockASM_LTLevel31; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_LTLevel31 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_LTLevel3));
            }
        }
        public bool blockASM_LTLevel4
        {
            get { return blockASM_LTLevel41; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_LTLevel41 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_LTLevel4));
            }
        }
        /// <summary>
        /// ASM_ST flags 1 and 2 match master ASMST values 1 and 2, and are read from upload column
        /// indices 21 and 22. They are not part of the flag value that UploadInLocalMemory writes.
        /// </summary>
        public bool blockASM_STLevel1
        {
            get { return blockASM_STLevel11; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_STLevel11 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_STLevel1));
            }
        }
        public bool blockASM_STLevel2
        {
            get { return blockASM_STLevel21; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockASM_STLevel21 = value;
                }
                NotifyPropertyChanged(nameof(blockASM_STLevel2));
            }
        }
        /// <summary>
        /// IRP flags 0 to 2 match master IRP values 0 to 2, and are read from upload column indices
        /// 18 to 20.
        /// </summary>
        public bool blockIRPLevel0
        {
            get { return blockIRPLevel01; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockIRPLevel01 = value;
                }
                NotifyPropertyChanged(nameof(blockIRPLevel0));
            }
        }
        public bool blockIRPLevel1
        {
            get { return blockIRPLevel11; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockIRPLevel11 = value;
                }
                NotifyPropertyChanged(nameof(blockIRPLevel1));
            }
        }
        public bool blockIRPLevel2
        {
            get { return blockIRPLevel21; }
            set
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    blockIRPLevel21 = value;
                }
                NotifyPropertyChanged(nameof(blockIRPLevel2));
            }
        }

        /// <summary>
        /// Input box for block and unblock. It may hold a numeric scrip code or a scrip id: numeric
        /// text is stored as typed, and any other text is first turned into a code. It is cleared
        /// after a successful block or unblock and kept after a refusal.
        /// </summary>
        public String BlockScripCodeID
        {
            get { return BlockScripCodeID1; }
            set { BlockScripCodeID1 = value; NotifyPropertyChanged(nameof(BlockScripCodeID)); }
        }
        /// <summary>
        /// Display text of BlockedScripList joined with '/'. Saving reads the list, not this text.
        /// </summary>
        public String BlockedScrips
        {
            get { return BlockedScrips1; }
            set { BlockedScrips1 = value; NotifyPropertyChanged(nameof(BlockedScrips)); }
        }
        /// <summary>
        /// Input box for allow and disallow, handled like BlockScripCodeID. After a refused allow
        /// it keeps its text, so the user can correct it.
        /// </summary>
        public String txtAllowedScrip
        {
            get { return txtAllowedScrip1; }
            set { txtAllowedScrip1 = value; NotifyPropertyChanged(nameof(txtAllowedScrip)); }
        }
        /// <summary>
        /// Display text of allowScrips joined with '/'. It is output only, like BlockedScrips.
        /// </summary>
        public String txtAllowedScripCDID
        {
            get { return txtAllowedScripCDID1; }
            set { txtAllowedScripCDID1 = value; NotifyPropertyChanged(nameof(txtAllowedScripCDID)); }
        }
        public bool incremental
        {
            get { return incremental1; }
            set { incremental1 = value; NotifyPropertyChanged(nameof(incremental)); }
        }
        public bool FullReplace
        {
            get { return FullReplace1; }
            set { FullReplace1 = value; NotifyPropertyChanged(nameof(FullReplace)); }
        }

        /// <summary>
        /// The commands use this both as the shown status and as the validation result. Each check
        /// writes its message here, and the next step runs only while the value still equals
        /// MsgStrings.Empty.
        /// </summary>
        public string ReplyMessage
        {
            get { return ReplyMessage1; }
            set { ReplyMessage1 = value; NotifyPropertyChanged(nameof(ReplyMessage)); }
        }
        public ObservableCollection<string> MemberTraderList
        {
            get { return MemberTraderList1; }
            set { MemberTraderList1 = value; NotifyPropertyChanged(nameof(MemberTraderList)); }
        }
        /// <summary>
        /// The first item is the placeholder that PopulateGroup adds first. The group commands
        /// reset GroupSelected to item 0 after a successful change, which returns the selection to
        /// the placeholder.
        /// </summary>
        public ObservableCollection<string> GroupList
        {
            get { return GroupList1; }
            set { GroupList1 = value; NotifyPropertyChanged(nameof(GroupList)); }
        }

        /// <summary>
        /// The selected member or trader id as text. Saves and loads turn it into the int part of
        /// the key with Convert.ToInt32, so it must hold digits that fit in an int. An empty value
        /// makes the flag setters ignore writes and stops the group and allow commands.
        /// </summary>
        public string MemberTraderSelected
        {
            get { return MemberTraderSelected1; }
            set { MemberTraderSelected1 = value; NotifyPropertyChanged(nameof(MemberTraderSelected)); }
        }
        public string GroupSelected
        {
            get { return GroupSelected1; }
            set { GroupSelected1 = value; NotifyPropertyChanged(nameof(GroupSelected)); }
        }
        public string IsApplyMemberLevelBlockingVisible
        {
            get { return IsApplyMemberLevelBlockingVisible1; }
            set { IsApplyMemberLevelBlockingVisible1 = value; NotifyPropertyChanged(nameof(IsApplyMemberLevelBlockingVisible)); }
        }

        #endregion
        #region RelayCommand
        /// <summary>
        /// Each command below is created on first read and cached in its field, so every binding
        /// gets the same instance.
        /// </summary>
        private RelayCommand nextSkip;
        public RelayCommand NextSkip
        {
            get
            {
                return nextSkip ??

                    (nextSkip = new RelayCommand(obj =>
                    {
                        ExecuteNextSkip(obj);
                    }));
            }
        }
        private RelayCommand backSkip;
        public RelayCommand BackSkip
        {
            get
            {
                return backSkip ??

                    (backSkip = new RelayCommand(obj =>
                    {
                        ExecuteBackSkip(obj);
                    }));
            }
        }
        private RelayCommand blockGroup_Clik;
        public RelayCommand BlockGroupClick
        {
            get
            {
                return blockGroup_Clik ??

                    (blockGroup_Clik = new RelayCommand(obj =>
                    {
                        Execute_blockGroup(obj);
                    }));
            }
        }
        private RelayCommand unblockGroup_Click;
        public RelayCommand UnblockGroupClick
        {
            get
            {
                return unblockGroup_Click ??

                    (unblockGroup_Click = new RelayCommand(obj =>
                    {
                        Execute_unblockGroup(obj);
                    }));
            }
        }
        private RelayCommand closeWindowsOnEscape;
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return closeWindowsOnEscape ??

                    (closeWindowsOnEscape = new RelayCommand(obj =>
                    {
                        executeCloseWindow(obj);
                    }));
            }
        }
        private RelayCommand blockScrip_Clik;
        public RelayCommand BlockScripClick
        {
            get
            {
                return blockScrip_Clik ??

                    (blockScrip_Clik = new RelayCommand(obj =>
                    {
                        Execute_blockScrips(obj);
                    }));
            }
        }
        private RelayCommand unblockScrip_Click;
        public RelayCommand UnblockScripClick
        {
            get
            {
                return unblockScrip_Click ??

                    (unblockScrip_Click = new RelayCommand(obj =>
                    {
                        Execute_unblockScrips(obj);
                    }));
            }
        }
        private RelayCommand allow;
        public RelayCommand Allow
        {
            get
            {
                return allow ??

                    (allow = new RelayCommand(obj =>
                    {
                        Execute_allowScrips(obj);
                    }));
            }
        }
        private RelayCommand dsiallow;
        public RelayCommand Dsiallow
        {
            get
            {
                return dsiallow ??

                    (dsiallow = new RelayCommand(obj =>
                    {
                        Execute_disallowScrips(obj);
                    }));
            }
        }
        private RelayCommand upload;
        public RelayCommand Upload
        {
            get
            {
                return upload ??

                    (upload = new RelayCommand(obj =>
                    {
                        ExecuteUpload(obj);
                    }));
            }
        }
        private RelayCommand export;
        public RelayCommand Export
        {
            get
            {
                return export ??

                    (export = new RelayCommand(obj =>
                    {
                        ExecuteExport(obj);
                    }));
            }
        }
        private RelayCommand submit;
        public RelayCommand Submit
        {
            get
            {
                return submit ??

                    (submit = new RelayCommand(obj =>
                    {
                        ExecuteSubmit(obj);
                    }));
            }
        }
        private RelayCommand surveillanceScrips;
        public RelayCommand SurveillanceScrips
        {
            get
            {
                return surveillanceScrips ??

                    (surveillanceScrips = new RelayCommand(obj =>
                    {
                        Execute_SurveillanceScrips(obj);
                    }));
            }
        }
        private RelayCommand memberTraderListChange;
        public RelayCommand MemberTraderListChange
        {
            get
            {
                return memberTraderListChange ??

                    (memberTraderListChange = new RelayCommand(obj =>
                    {
                        ExecuteMemberTraderListChange(obj);
                    }));
            }
        }
        private RelayCommand groupListChange;
        public RelayCommand GroupListChange
        {
            get
            {
                return groupListChange ??

                    (groupListChange = new RelayCommand(obj =>
                    {
                        ExecuteGroupListChange(obj);
                    }));
            }
        }
        private RelayCommand member;
        public RelayCommand Member
        {
            get
            {
                return member ??

                    (member = new RelayCommand(obj =>
                    {
                        ExecuteMemberMain(obj);
                    }));
            }
        }
        private RelayCommand trader;
        public RelayCommand Trader
        {
            get
            {
                return trader ??

                    (trader = new RelayCommand(obj =>
                    {
                        TraderMain(obj);
                    }));
            }
        }
        /// <summary>
        /// The level checkbox commands and the member-level checkbox command all run
        /// ExecuteGSMLevelBlocking. Each click saves the whole form, flags and lists, into the
        /// stored record, not only the clicked flag.
        /// </summary>
        private RelayCommand gsmLevelClick;
        public RelayCommand GSMLevelClick
        {
            get
            {
                return gsmLevelClick ??

                    (gsmLevelClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        private RelayCommand smsLevelClick;
        public RelayCommand SMSLevelClick
        {
            get
            {
                return smsLevelClick ??

                    (smsLevelClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        private RelayCommand asmLevelClick;
        public RelayCommand ASMLevelClick
        {
            get
            {
                return asmLevelClick ??

                    (asmLevelClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        private RelayCommand irpLevelClick;
        public RelayCommand IRPLevelClick
        {
            get
            {
                return irpLevelClick ??

                    (irpLevelClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        private RelayCommand applyMemberLvlBlockingClick;
        public RelayCommand ApplyMemberLvlBlockingClick
        {
            get
            {
                return applyMemberLvlBlockingClick ??

                    (applyMemberLvlBlockingClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        private RelayCommand asm_stLevelClick;
        public RelayCommand ASM_STLevelClick
        {
            get
            {
                return asm_stLevelClick ??

                    (asm_stLevelClick = new RelayCommand(obj =>
                    {
                        ExecuteGSMLevelBlocking(obj);
                    }));
            }
        }
        /// <summary>
        /// Writes a blank template file: the header row followed by fixed example lines taken from
        /// MsgStrings.
        /// </summary>
        private RelayCommand _sampleUpload;
        public RelayCommand sampleUpload
        {
            get
            {
                return _sampleUpload ??

                    (_sampleUpload = new RelayCommand(obj =>
                    {
                        ExportInTextBlockUnblockScriptemplate();
                    }));
            }
        }

        #endregion
        #region Data Validation 

        /// <summary>
        /// Returns MsgStrings.Empty when the group can be used, otherwise the message to show.
        /// Null, empty and whitespace-only input all give GroupRequired. The placeholder gives
        /// GroupRequired for block and GroupForUnblockRequired for unblock. A real group is refused
        /// only when blocking.
        /// </summary>
        private string ValidateGroupSelected(string GroupSelected, string ButtonClicked)
        {
            string strMessage = string.Empty;

            if (string.IsNullOrEmpty(GroupSelected))
            {
                strMessage = MsgStrings.GroupRequired;

            }
            else if (string.IsNullOrEmpty(GroupSelected.Trim()))
            {
                strMessage = MsgStrings.GroupRequired;
            }

            else if (GroupSelected == MsgStrings.Group_Not_Applicable)
            {
                if (ButtonClicked == MsgStrings.GROUP_BLOCK)
                {
                    strMessage = MsgStrings.GroupRequired;
                }
                else if (ButtonClicked == MsgStrings.GROUP_UNBLOCK)
                {
                    strMessage = MsgStrings.GroupForUnblockRequired;
                }
            }
            else if (ButtonClicked == MsgStrings.GROUP_BLOCK)
            {
                // The limit counts the groups already in the form list. With 15 groups blocked,
                // the 16th is refused; unblocking has no limit.
                if (groupBlock.Count >= 15)
                {
                    strMessage = MsgStrings.MaxBlockGroupsAllowedCodes;
                }
            }
            return strMessage;
        }
        /// <summary>
        /// Checks a code or id typed for block or unblock. The size limit is tested before the
        /// lookup: 1000 blocked scrips for a member, 20 for a trader. A limit message can therefore
        /// be overwritten by the "invalid code" message when the scrip is also unknown. Numeric
        /// input is looked up as a key of the ZALVITRO master; any other text is searched by ScripId
        /// across all master values, which is a linear scan.
        /// </summary>
        private string ValidateScripID_SurveillanceBlock(string ScripID, string ButtonClicked)
        {
            string strMessage = string.Empty;

            if (ScripID == MsgStrings.Empty)
            {
                if (ButtonClicked == MsgStrings.SURVEILLANCE_BLOCK)
                {
                    strMessage = MsgStrings.BlockScripIDCodeInvalid;
                }
                else if (ButtonClicked == MsgStrings.SURVEILLANCE_UNBLOCK)
                {
                    strMessage = MsgStrings.UnblockScripIDCodeInvalid;
                }
            }
            else
            {
                long scripCode = 0;
                if (ButtonClicked == MsgStrings.SURVEILLANCE_BLOCK)
                {

                    if (this.isMemberSelected)
                    {
                        if (this.BlockedScripList.Count >= 1000)
                        {
                            strMessage = MsgStrings.MaxBlockedCodesLimitMember;
                        }
                    }
                    else
                    {
                        if (this.BlockedScripList.Count >= 20)
                        {
                            strMessage = MsgStrings.MaxBlockedCodesLimitReached;
                        }
                    }
                }

                // Numeric means anything long.TryParse accepts, so leading zeros, a sign or
                // surrounding spaces pass. Example: '0500112' is checked as key 500112, yet the
                // block command then stores the text '0500112', which does not equal a later
                // '500112'.
                if (long.TryParse(ScripID, out scripCode))
                {
                    if (ButtonClicked == MsgStrings.SURVEILLANCE_BLOCK && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(scripCode))
                    {
                        strMessage = MsgStrings.BlockScripIDCodeInvalid;
                    }
                    else if (ButtonClicked == MsgStrings.SURVEILLANCE_UNBLOCK && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(scripCode))
                    {
                        strMessage = MsgStrings.UnblockScripIDCodeInvalid;
                    }
                }
                else
                {
                    // The ScripId match is exact, so case and spaces count.
                    if (ButtonClicked == MsgStrings.SURVEILLANCE_BLOCK && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == ScripID))
                    {
                        strMessage = MsgStrings.BlockScripIDCodeInvalid;
                    }
                    else if (ButtonClicked == MsgStrings.SURVEILLANCE_UNBLOCK && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == ScripID))
                    {
                        strMessage = MsgStrings.UnblockScripIDCodeInvalid;
                    }
                }
            }

            return strMessage;
        }
        /// <summary>
        /// Same shape as the block validator, but null and empty input are both caught by
        /// IsNullOrEmpty. The allow limit of 20 is tested in an else-if, so a full list returns the
        /// limit message without a lookup; disallow has no limit. Example: with 20 codes allowed, a
        /// 21st returns MaxAllowedCodesLimitReached even if that scrip is unknown.
        /// </summary>
        private string ValidateScripID_SurveillanceAllow(string ScripID, string ButtonClicked)
        {
            string strMessage = string.Empty;
            if (String.IsNullOrEmpty(ScripID))
            {
                if (ButtonClicked == MsgStrings.SURVEILLANCE_ALLOW)
                {
                    strMessage = MsgStrings.AllowScripIDCodeInvalid;
                }
                else if (ButtonClicked == MsgStrings.SURVEILLANCE_DISALLOW)
                {
                    strMessage = MsgStrings.Allow_ScripCode_Invalid;
                }
            }
            else
            {
                long scripCode = 0;
                if (ButtonClicked == MsgStrings.SURVEILLANCE_ALLOW && this.allowScrips.Count >= 20)
                {
                    strMessage = MsgStrings.MaxAllowedCodesLimitReached;
                }
                else if (long.TryParse(ScripID, out scripCode))
                {
                    if (ButtonClicked == MsgStrings.SURVEILLANCE_ALLOW && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(scripCode))
                    {
                        strMessage = MsgStrings.AllowScripIDCodeInvalid;
                    }
                    else if (ButtonClicked == MsgStrings.SURVEILLANCE_DISALLOW && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(scripCode))
                    {
                        strMessage = MsgStrings.Allow_ScripCode_Invalid;
                    }
                }
                else
                {
                    if (ButtonClicked == MsgStrings.SURVEILLANCE_ALLOW && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == ScripID))
                    {
                        strMessage = MsgStrings.AllowScripIDCodeInvalid;
                    }
                    else if (ButtonClicked == MsgStrings.SURVEILLANCE_DISALLOW && !MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == ScripID))
                    {
                        strMessage = MsgStrings.Allow_ScripCode_Invalid;
                    }
                }

            }

            return strMessage;
        }
        /// <summary>
        /// The six button names that the id checks react to. For any other name,
        /// ValidateTraderSelected and ValidateMemberSelected return no message even when the id is
        /// missing.
        /// </summary>
        private bool IsKnownButton(string ButtonClicked)
        {
            return ButtonClicked == MsgStrings.GROUP_BLOCK
                || ButtonClicked == MsgStrings.GROUP_UNBLOCK
                || ButtonClicked == MsgStrings.SURVEILLANCE_BLOCK
                || ButtonClicked == MsgStrings.SURVEILLANCE_UNBLOCK
                || ButtonClicked == MsgStrings.SURVEILLANCE_ALLOW
                || ButtonClicked == MsgStrings.SURVEILLANCE_DISALLOW;
        }
        /// <summary>
        /// ValidateTraderSelected and ValidateMemberSelected differ only in their message. Both
        /// treat a null or empty id as missing.
        /// </summary>
        private string ValidateTraderSelected(string TraderID, string ButtonClicked)
        {
            string strMessage = string.Empty;

            if (String.IsNullOrEmpty(TraderID) && IsKnownButton(ButtonClicked))
            {
                strMessage = MsgStrings.TraderIDRequired;
            }
            return strMessage;
        }
        /// <summary>
        /// Returns true when no id is selected. As a side effect it writes the trader-id-required
        /// message into ReplyMessage, even in member mode. The flag setters call it on every write,
        /// so setting a flag with no selection changes the status line.
        /// </summary>
        private bool IsMemberTraderNotSelected(string MemberTraderID)
        {
            if (string.IsNullOrEmpty(MemberTraderID))
            {
                ReplyMessage = MsgStrings.TraderIDRequired;
                return true;
            }
            return false;
        }
        private string ValidateMemberSelected(string MemberID, string ButtonClicked)
        {
            string strMessage = string.Empty;

            if (String.IsNullOrEmpty(MemberID) && IsKnownButton(ButtonClicked))
            {
                strMessage = MsgStrings.MemberIDRequired;
            }
            return strMessage;
        }

        #endregion

        /// <summary>
        /// Working lists of the form. BlockedScripList and allowScrips hold scrip codes as strings,
        /// and groupBlock holds group names. Comparisons are by exact string, so '500112' and
        /// '0500112' count as different codes. FillScripEntitlementModel copies these lists into
        /// the stored record, and scripData_UpdatedPopulateBlockGroupData copies them back.
        /// </summary>
        private List<string> BlockedScripList = new List<string>();
        private List<string> allowScrips = new List<string>();
        private List<string> groupBlock = new List<string>();
        /// <summary>
        /// The order of these steps matters. The lists exist before the populate calls fill them.
        /// Member mode is set before PopulateBlockGroupData, so the member record is the one
        /// loaded. PopulateMemberTraderIDComboBox runs before PopulateBlockGroupData because it
        /// sets MemberTraderSelected; without it the flag setters would drop the loaded flags.
        /// </summary>
        public ScripBlockUnblockVM()
        {
            MemberTraderList = new ObservableCollection<string>();
            GroupList = new ObservableCollection<string>();
            oScripEntitlementLocalMemoryUpload =
                new ConcurrentDictionary<KeyValuePair<string, int>, ScripEntitlementModel>();
            isMemberSelected = true;
            incremental = true;
            IsApplyMemberLevelBlockingVisible = MsgStrings.Collapsed;
            PopulateMemberTraderIDComboBox(MsgStrings.Member);
            PopulateGroup();
            PopulateBlockGroupData();
        }
        #region Export in Text
        /// <summary>
        /// Writes the upload template to a file the user picks. Errors are only logged: the user
        /// sees no message, and ReplyMessage keeps its previous text.
        /// </summary>
        private void ExportInTextBlockUnblockScriptemplate()
        {
            StreamWriter streamWriter = null;
            try
            {
                Microsoft.Win32.SaveFileDialog exportFile = new Microsoft.Win32.SaveFileDialog();
                // GetDirectoryName keeps everything but the last segment of the combined path, so
                // the dialog opens in the folder that contains that segment, which is created if
                // missing. The outer one-argument Path.Combine returns its input unchanged.
                exportFile.InitialDirectory =
                       Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(
                           System.Environment.CurrentDirectory, MsgStrings.Setting_File_Path_Import_Export))));
                if (!Directory.Exists(exportFile.InitialDirectory))
                    Directory.CreateDirectory(exportFile.InitialDirectory);

                exportFile.DefaultExt = MsgStrings.TXT_Extension;
                exportFile.Filter = MsgStrings.Text_Files_Extension;
                exportFile.FileName = MsgStrings.BlockUnblockScrip_templatefilename;

                // A dialog closed without a choice returns null, which GetValueOrDefault turns
                // into false.
                if (exportFile.ShowDialog().GetValueOrDefault())
                {
                    // CreateText overwrites any existing file of that name.
                    streamWriter = File.CreateText(exportFile.FileName);
                    if (streamWriter != null)
                    {
                        streamWriter.WriteLine(txtMessage);
                        streamWriter.WriteLine(MsgStrings.ExportitemTypes);
                        streamWriter.WriteLine(MsgStrings.ExportitemGroup);
                        streamWriter.WriteLine(MsgStrings.ExportitemAction);
                        streamWriter.WriteLine(MsgStrings.ExportitemMarket);

                        streamWriter.WriteLine(MsgStrings.ExportScripID);

                    }
                    ReplyMessage = MsgStrings.FileExportedAt + exportFile.FileName + MsgStrings.SuccessFullly;
                }
            }
            catch (IOException exc)
            {
                ExceptionUtility.LogError(exc, (int)LogLevel.Error, MsgStrings.Empty);
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
            }
            finally
            {
                if (streamWriter != null)
                    streamWriter.Close();
            }
        }

        /// <summary>
        /// Writes one line of the surveillance export. First comes the group label for "Group",
        /// then every entry in Line that starts with x and the export separator, with that
        /// prefix removed. The first match uses the scrip format and later matches use the
        /// continuation format. The name says validate, but nothing is checked here; errors are
        /// only logged, so a failed line leaves a partial file.
        /// </summary>
        private void ValidateScripID_MemberLevel(int x, List<string> Line, StreamWriter streamWriter1, int Group)
        {
            string ScripwiseList = string.Empty;
            try
            {
                // The group label is written even when no entry matches, so each section shows
                // every level it asks for.
                streamWriter1.Write(MsgStrings.GroupForFileExport + Group + ",");

                // Appending the separator to the index keeps index 1 from matching tags that begin
                // with 10 to 19, provided the separator does not begin with a digit.
                if (Line.Any(y => y.StartsWith(x.ToString() + MsgStrings.Export_Split)))
                {
                    short blockCodes = 0;
                    foreach (var item in Line)
                    {
                        if (item.StartsWith(x.ToString() + MsgStrings.Export_Split))
                        {
                            if (blockCodes == 0)
                                ScripwiseList = string.Format(MsgStrings.ScripIDForFileExport, item.Remove(0, (x.ToString() + MsgStrings.Export_Split).Length));
                            else
                                ScripwiseList = string.Format(MsgStrings.Remove_zero_char, item.Remove(0, (x.ToString() + MsgStrings.Export_Split).Length));

                            streamWriter1.Write(ScripwiseList);
                            blockCodes++;
                        }



                    }

                }
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
            }


        }
        /// <summary>
        /// Writes every stored record as one line in the header's column layout, which is the shape
        /// the upload parser reads. With no records it shows a warning and opens no dialog.
        /// </summary>
        private void ExecuteExport(object obj)
        {
            ReplyMessage = MsgStrings.Empty;
            StreamWriter streamWriter = null;
            try
            {
                if (MasterSharedMemory.objScripEntitlementDictBase.Count <= 0)
                {
                    System.Windows.Forms.MessageBox.Show(MsgStrings.NoDataAvailableToExport,
                    MsgStrings.Export, System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Warning);
                    return;
                }

                System.Windows.Forms.SaveFileDialog exportFile = new System.Windows.Forms.SaveFileDialog();
                // Uses the same folder rule as the template export: the last segment of the
                // combined path is dropped, and the folder is created if missing.
                exportFile.InitialDirectory =
                    Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(
                        System.Environment.CurrentDirectory, MsgStrings.Setting_File_Path_Import_Export))));

                if (!Directory.Exists(exportFile.InitialDirectory))
                    Directory.CreateDirectory(exportFile.InitialDirectory);

                exportFile.DefaultExt = MsgStrings.Txt_Default_Extension;
                string filter = MsgStrings.Txt_Files_Filter;
                exportFile.Filter = filter;

                if (exportFile.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    filter = exportFile.FileName;
                    streamWriter = File.CreateText(filter);
                    streamWriter.WriteLine(txtMessage);
                    // The entries are copied to a list and written from that copy. The enumeration
                    // order of a concurrent dictionary is not defined, so line order can differ
                    // between exports.
                    var scripEntitlementDictBase = MasterSharedMemory.objScripEntitlementDictBase
                        .ToList<KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel>>();
                    foreach (KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel> keyvaluePair in scripEntitlementDictBase)
                    {
                        // Null or empty lists are written as MsgStrings.Default_NA. The upload
                        // turns that into the dash value and skips it, so an empty list comes back
                        // unset after a re-upload. Block flags are inverted to match the header's
                        // 1 - Allow / 0 - Block: GSM0Block true is written as 0 and false as 1.
                        // The member-level flag is not inverted.
                        string val = string.Join(MsgStrings.Comma_Char,
                            keyvaluePair.Value.level,
                            keyvaluePair.Value.name,
                            Convert.ToInt32(keyvaluePair.Value.isMemberLevelApply),
                            keyvaluePair.Value.BlockedScripList?.Count > 0 ? string.Join("/",
                            keyvaluePair.Value.BlockedScripList) : MsgStrings.Default_NA
                            , keyvaluePair.Value.groupBlock?.Count > 0 ? string.Join("/", keyvaluePair.Value.groupBlock) : MsgStrings.Default_NA
                            , keyvaluePair.Value.allowScrips?.Count > 0 ? string.Join("/", keyvaluePair.Value.allowScrips) : MsgStrings.Default_NA
                            , Convert.ToInt32(!keyvaluePair.Value.GSM0Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM1Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM2Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM3Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM4Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM5Block),
                            Convert.ToInt32(!keyvaluePair.Value.GSM6Block),
                            Convert.ToInt32(!keyvaluePair.Value.SMS1Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_LT1Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_LT2Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_LT3Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_LT4Block),
                            Convert.ToInt32(!keyvaluePair.Value.IRP0Block),
                            Convert.ToInt32(!keyvaluePair.Value.IRP1Block),
                            Convert.ToInt32(!keyvaluePair.Value.IRP2Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_ST1Block),
                            Convert.ToInt32(!keyvaluePair.Value.ASM_ST2Block)
                            );
                        streamWriter.WriteLine(val);

                    }
                    ReplyMessage = MsgStrings.ScripEntitlementExported + exportFile?.FileName;
                    System.Windows.Forms.MessageBox.Show(MsgStrings.ScripEntitlementExported + exportFile?.FileName,
                    MsgStrings.Information, System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception err)
            {
                // The failure is reported in the status line, the log and a message box. The file
                // is closed in finally and may hold only some of the records.
                ReplyMessage = MsgStrings.ScripEntitlementExportedError;
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
                System.Windows.MessageBox.Show(MsgStrings.ErrorWhileExporting,
                MsgStrings.Export_Error, MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
            }
            finally
            {
                if (streamWriter != null)
                {
                    streamWriter.Close();
                }
            }
        }
        #endregion

        /// <summary>
        /// Reads an entitlement file and validates every line into the staging dictionary. When any
        /// line had problems it shows the error window; otherwise it commits the staged records to
        /// the shared dictionary. Early returns (wrong extension, bad header, unreadable file) skip
        /// both the commit and the reset of incremental at the end.
        /// </summary>
        private void ExecuteUpload(object obj)
        {
            // When no trader entitlement data is loaded, the upload is refused before anything is
            // reset. The staging dictionary and ErrorCollection then keep their previous contents.
            if (MasterSharedMemory.objTraderEntitlementDictBase.Count == 0)
            {
                System.Windows.MessageBox.Show(MsgStrings.TraderEntitlementDataNotFound, MsgStrings.Error,
                       MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            ReplyMessage = MsgStrings.Empty;
            System.Windows.Forms.DialogResult result = System.Windows.Forms.DialogResult.None;
            try
            {

                // Cleared before the dialog opens, so cancelling also discards whatever an earlier
                // upload staged.
                oScripEntitlementLocalMemoryUpload.Clear();
                System.Windows.Forms.OpenFileDialog file = new System.Windows.Forms.OpenFileDialog
                {
                    InitialDirectory =
                   Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(
                   System.Environment.CurrentDirectory, MsgStrings.Setting_File_Path_Import_Export)))),
                    Title = MsgStrings.importPersonalizedView,
                    DefaultExt = MsgStrings.Txt_Default_Extension,
                    FilterIndex = 1,
                    CheckFileExists = true,
                    Filter = MsgStrings.Txt_Files_Filter
                };
                FileStream fileStream = null;
                StreamReader streamReader = null;
                result = file.ShowDialog();
                if (result == System.Windows.Forms.DialogResult.OK)
                {
                    string filePath = file.FileName;
                    string[] Lines;
                    // Only the extension is checked: it is upper-cased and compared with
                    // MsgStrings.Text_Extension. Any other extension shows a message and ends the
                    // upload.
                    if (!Path.GetExtension(file.FileName).ToUpper().Equals(MsgStrings.Text_Extension))
                    {
                        MessageBox.Show(MsgStrings.UploadEmailValidation, MsgStrings.Upload, MessageBoxButton.OK,
                           MessageBoxImage.Information);
                        return;
                    }
                    try
                    {
                        bool load = false;
                        // Replaced only after a file with the right extension is chosen, so a
                        // cancelled dialog or a wrong extension leaves the previous upload's
                        // entries in place.
                        ErrorCollection = new ObservableCollection<string>();
                        // FileShare.ReadWrite lets the file be read while another program has it
                        // open for writing. A file locked against reading raises an IOException,
                        // which the handler below reports as a locked file.
                        fileStream = File.Open(filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                        // Encoding.Default decodes with the platform's default encoding. This
                        // StreamReader constructor still honours a byte order mark if the file
                        // starts with one.
                        streamReader = new StreamReader(fileStream, Encoding.Default);
                        List<string> fileLines = new List<string>();
                        if (fileStream != null && streamReader != null)
                        {
                            while (!streamReader.EndOfStream)
                            {
                                fileLines.Add(streamReader.ReadLine());
                            }
                        }
                        // An empty file gives no lines, so Lines[0] throws. The inner catch treats
                        // that as a non-IO error and returns without any message.
                        Lines = fileLines?.ToArray();
                        ErrorWindowVM.TotalCount = 0;
                        string[] values = Lines[0].Split(',');
                        int valuesCount = values.Length;
                        // The header must split into exactly 23 cells on ','. Split does not
                        // honour quotes, so a comma inside a cell changes the count. Any other
                        // count stops the upload with a column-count error before any data line is
                        // read.
                        if (!(values.Length == 23))
                        {
                            load = true;
                        }
                        if (load)
                        {
                            MessageBox.Show(MsgStrings.invalidColumnNumberErrorMessage, MsgStrings.Error,
                                MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }

                        values = CommonFunctions.ConvertDatatoFormat(values);
                        if (valuesCount == 23)
                        {
                            // Each header cell is compared with the expected text held in
                            // MsgStrings and, only when it is equal, with a fixed length. A cell
                            // holding other text is not rejected by these checks. A length
                            // mismatch sets load, and the upload then ends with the column-count
                            // message.
                            if (values[0] == MsgStrings.txtMessage1color)
                            {
                                if (!(values[0].Length == 40))
                                    load = true;
                            }
                            if (values[1] == MsgStrings.txtMessage1c)
                            {
                                if (!(values[1].Length == 49))
                                    load = true;
                            }
                            if (values[2] == MsgStrings.txtMessage10)
                            {
                                if (!(values[2].Length == 34))
                                    load = true;
                            }
                            if (values[3] == MsgStrings.txtMessag11)
                            {
                                if (!(values[3].Length == 79))
                                    load = true;
                            }
                            if (values[4] == MsgStrings.BlockGroups)
                            {
                                if (!(values[4].Length == 52))
                                    load = true;
                            }
                            if (values[5] == MsgStrings.txtMessage3)
                            {
                                if (!(values[5].Length == 80))
                                    load = true;
                            }
                            if (values[6] == MsgStrings.txtMessag31)
                            {
                                if (!(values[6].Length == 35))
                                    load = true;
                            }
                            if (values[7] == MsgStrings.txtMessag32)
                            {
                                if (!(values[7].Length == 35))
                                    load = true;
                            }

                            if (values[8] == MsgStrings.txtMessag33)
                            {
                                if (!(values[8].Length == 35))
                                    load = true;
                            }

                            if (values[9] == MsgStrings.txtMessage34)
                            {
                                if (!(values[9].Length == 35))
                                    load = true;
                            }
                            if (values[10] == MsgStrings.txtMessage35)
                            {
                                if (!(values[10].Length == 35))
                                    load = true;
                            }
                            if (values[11] == MsgStrings.txtMessage5)
                            {
                                if (!(values[11].Length == 35))
                                    load = true;
                            }
                            if (values[12] == MsgStrings.txtMessage51)
                            {
                                if (!(values[12].Length == 35))
                                    load = true;
                            }
                            if (values[13] == MsgStrings.txtMessage7)
                            {
                                if (!(values[13].Length == 27))
                                    load = true;
                            }
                            if (values[14] == MsgStrings.txtMessage71)
                            {
                                if (!(values[14].Length == 32))
                                    load = true;
                            }
                            if (values[15] == MsgStrings.txtMessage72)
                            {
                                if (!(values[15].Length == 32))
                                    load = true;
                            }
                            if (values[16] == MsgStrings.txtMessage73)
                            {
                                if (!(values[16].Length == 32))
                                    load = true;
                            }

                            if (values[17] == MsgStrings.txtMessage74)
                            {
                                if (!(values[17].Length == 32))
                                    load = true;
                            }
                            if (values[18] == MsgStrings.txtMessage9)
                            {
                                if (!(values[18].Length == 29))
                                    load = true;
                            }
                            if (values[19] == MsgStrings.txtMessage91)
                            {
                                if (!(values[19].Length == 29))
                                    load = true;
                            }
                            if (values[20] == MsgStrings.txtMessage92)
                            {
                                if (!(values[20].Length == 29))
                                    load = true;
                            }
                            if (values[14] == MsgStrings.txtMessage75)
                            {
                                if (!(values[14].Length == 32))
                                    load = true;
                            }

                            if (values[15] == MsgStrings.txtMessage76)
                            {
                                if (!(values[15].Length == 32))
                                    load = true;
                            }

                            if (load)
                            {
                                MessageBox.Show(MsgStrings.invalidColumnNumberErrorMessage, MsgStrings.Error,
                                       MessageBoxButton.OK, MessageBoxImage.Error);
                                return;
                            }
                        }
                        if (!load)
                        {
                            WarningCount = 0;
                            TotalErrorCount = 0;
                            TotalWarningCount = 0;
                            // Index 0 is the header, so data starts at 1. Messages use the array
                            // index, so the first data line is reported as 1 even though it is the
                            // file's second physical line. Blank lines are skipped and not counted
                            // in ErrorWindowVM.TotalCount.
                            int lineCount = 1;
                            while (lineCount < Lines.Length)
                            {
                                string FileMessage = string.Empty;
                                // Only null or empty lines are skipped. A line of spaces splits
                                // into one cell and is reported as having the wrong number of
                                // parameters.
                                if (string.IsNullOrEmpty(Lines[lineCount]))
                                {
                                    lineCount++;
                                    continue;
                                }
                                ErrorCount = 0;
                                WarningCount = 0;
                                StringBuilder fileErrors = new StringBuilder();
                                try
                                {
                                    ScripEntitlementModel scripEntitlementModel = new ScripEntitlementModel();
                                    values = Lines[lineCount].Split(',');
                                    // A line with the wrong cell count records one error, and none
                                    // of its fields are parsed.
                                    if (!(values.Length == 23))
                                    {
                                        fileErrors.AppendLine(lineCount + MsgStrings.InvalidNumberofParameters);
                                        ErrorCount++;
                                    }
                                    else
                                    {
                                        values = CommonFunctions.ConvertDatatoFormat(values);
                                        // The level is trimmed and upper-cased before it is
                                        // stored, and the key uses that form. If the level fails,
                                        // the model keeps its initial level, and the name check
                                        // below receives that value.
                                        if (Validations.ValidateLevel(values[0], ref FileMessage))
                                        {
                                            scripEntitlementModel.level = values[0].Trim().ToUpper();
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            ErrorCount++;
                                        }
                                        if (Validations.ValidateLevelName(scripEntitlementModel.level, values[1], ref FileMessage))
                                        {
                                            // Unlike the level, the name gets no Trim or ToUpper
                                            // here.
                                            scripEntitlementModel.name = values[1];
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            ErrorCount++;
                                        }

                                        if (Validations.ValidateMemberLevelApply(values[2], ref FileMessage))
                                        {
                                            // Convert.ToInt32 then ToBoolean: '0' gives false and
                                            // any other integer gives true. The validator decides
                                            // which texts reach this conversion.
                                            scripEntitlementModel.isMemberLevelApply = Convert.ToBoolean(Convert.ToInt32(values[2]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            ErrorCount++;
                                        }
                                        // An empty cell or Default_NA becomes the dash value,
                                        // which skips the list, so the model's list stays unset.
                                        // All three list columns follow this rule.
                                        if (values[3] == string.Empty || values[3] == MsgStrings.Default_NA)
                                        {
                                            values[3] = MsgStrings.Dash_Value;
                                        }
                                        if (values[3] != MsgStrings.Dash_Value)
                                        {
                                            if (Validations.ValidateBlockedScripList(scripEntitlementModel.level, values[3], ref FileMessage))
                                            {
                                                // The validator first judges the whole cell against
                                                // the level's limits. The list is then split on '/'
                                                // and stored item by item, untrimmed and without
                                                // removing repeats.
                                                var scripCDIDs = values[3].Split('/');
                                                foreach (string Id in scripCDIDs)
                                                {
                                                    if (scripEntitlementModel.BlockedScripList == null)
                                                    {
                                                        scripEntitlementModel.BlockedScripList = new List<string>();
                                                    }
                                                    scripEntitlementModel.BlockedScripList.Add(Id);
                                                }

                                            }
                                            else
                                            {
                                                fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                                ErrorCount++;
                                            }
                                        }
                                        if (values[4] == string.Empty || values[4] == MsgStrings.Default_NA)
                                        {
                                            values[4] = MsgStrings.Dash_Value;
                                        }
                                        if (values[4] != MsgStrings.Dash_Value)
                                        {
                                            // Groups are upper-cased both for validation and for
                                            // storage, so 'a/b' is stored as 'A' and 'B'. Blocked
                                            // and allowed scrips are stored as written.
                                            if (Validations.ValidateBlockedGroupList(scripEntitlementModel.level, values[4]?.ToUpper(), ref FileMessage))
                                            {
                                                var scripCDIDs = values[4].Split('/');
                                                foreach (string Id in scripCDIDs)
                                                {
                                                    if (scripEntitlementModel.groupBlock == null)
                                                    {
                                                        scripEntitlementModel.groupBlock = new List<string>();
                                                    }
                                                    scripEntitlementModel.groupBlock.Add(Id?.ToUpper());
                                                }

                                            }
                                            else
                                            {
                                                fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                                ErrorCount++;
                                            }
                                        }
                                        if (values[5] == string.Empty || values[5] == MsgStrings.Default_NA)
                                        {
                                            values[5] = MsgStrings.Dash_Value;
                                        }
                                        if (values[5] != MsgStrings.Dash_Value)
                                        {
                                            if (Validations.ValidateAllowedScripList(scripEntitlementModel.level, values[5], ref FileMessage))
                                            {
                                                var scripCDIDs = values[5].Split('/');
                                                foreach (string Id in scripCDIDs)
                                                {
                                                    if (scripEntitlementModel.allowScrips == null)
                                                    {
                                                        scripEntitlementModel.allowScrips = new List<string>();
                                                    }
                                                    scripEntitlementModel.allowScrips.Add(Id);
                                                }

                                            }
                                            else
                                            {
                                                fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                                ErrorCount++;
                                            }
                                        }

                                        #region GSMLEVEL0
                                        // Flags are inverted on the way in: file 1 means allow, so
                                        // Block becomes false. Example: a cell '0' becomes 0, then
                                        // false, so GSM0Block is set to true. The first argument
                                        // is a MsgStrings label passed through to the validator. A
                                        // failure here counts as an error, as do failures of every
                                        // field above and of GSM level 1.
                                        if (Validations.ValidateGSMLevels(MsgStrings.Default_NA,
                                            values[6], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM0Block = !Convert.ToBoolean(Convert.ToInt32(values[6]));

                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            ErrorCount++;
                                        }

                                        #endregion GSMLEVEL0
                                        #region GSMLEVEL1
                                        if (Validations.ValidateGSMLevels(MsgStrings.Level_Member,
                                            values[7], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM1Block = !Convert.ToBoolean(Convert.ToInt32(values[7]));

                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            ErrorCount++;
                                        }

                                        #endregion GSMLEVEL1
                                        #region GSMLEVEL2
                                        // From GSM level 2 onward, each failure counts as a
                                        // warning rather than an error. The line is still staged,
                                        // and the flag keeps the value a new ScripEntitlementModel
                                        // starts with. The message still goes into
                                        // ErrorCollection, which stops the commit just the same.
                                        if (Validations.ValidateGSMLevels(MsgStrings.Level_Trader,
                                            values[8], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM2Block = !Convert.ToBoolean(Convert.ToInt32(values[8]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion GSMLEVEL2
                                        #region GSMLEVEL3
                                        if (Validations.ValidateGSMLevels(MsgStrings.Scrip_Level,
                                            values[9], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM3Block = !Convert.ToBoolean(Convert.ToInt32(values[9]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion GSMLEVEL3
                                        #region GSMLEVEL4
                                        if (Validations.ValidateGSMLevels(MsgStrings.GSM_Level,
                                            values[10], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM4Block = !Convert.ToBoolean(Convert.ToInt32(values[10]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion GSMLEVEL4
                                        #region GSMLEVEL5
                                        if (Validations.ValidateGSMLevels(MsgStrings.Graded_Surveillance_Measure,
                                            values[11], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM5Block = !Convert.ToBoolean(Convert.ToInt32(values[11]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion GSMLEVEL5
                                        #region GSMLEVEL6
                                        if (Validations.ValidateGSMLevels(MsgStrings.GSM_For_All_Scrips,
                                            values[12], ref FileMessage))
                                        {
                                            scripEntitlementModel.GSM6Block = !Convert.ToBoolean(Convert.ToInt32(values[12]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion GSMLEVEL6
                                        #region SMSlevel1
                                        if (Validations.ValidateSMSLevels(MsgStrings.Level_Member,
                                            values[13], ref FileMessage))
                                        {
                                            scripEntitlementModel.SMS1Block = !Convert.ToBoolean(Convert.ToInt32(values[13]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion SMSlevel1
                                        #region ASMLTlevel1
                                        if (Validations.ValidateASMLevels(MsgStrings.Level_Member,
                                            values[14], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_LT1Block = !Convert.ToBoolean(Convert.ToInt32(values[14]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion ASMLTlevel1
                                        #region ASMLTlevel2
                                        if (Validations.ValidateASMLevels(MsgStrings.Level_Trader,
                                            values[15], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_LT2Block = !Convert.ToBoolean(Convert.ToInt32(values[15]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }
                                        #endregion ASMLTlevel2
                                        #region ASMLTlevel3
                                        if (Validations.ValidateASMLevels(MsgStrings.Scrip_Level,
                                            values[16], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_LT3Block = !Convert.ToBoolean(Convert.ToInt32(values[16]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion ASMLTlevel3
                                        #region ASMLTlevel4
                                        if (Validations.ValidateASMLevels(MsgStrings.GSM_Level,
                                            values[17], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_LT4Block = !Convert.ToBoolean(Convert.ToInt32(values[17]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion ASMLTlevel4
                                        #region IRPlevel0
                                        if (Validations.ValidateIRPLevels(MsgStrings.Default_NA,
                                            values[18], ref FileMessage))
                                        {
                                            scripEntitlementModel.IRP0Block = !Convert.ToBoolean(Convert.ToInt32(values[18]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }
                                        #endregion IRPlevel0
                                        #region IRPlevel1
                                        if (Validations.ValidateIRPLevels(MsgStrings.Level_Member,
                                            values[19], ref FileMessage))
                                        {
                                            scripEntitlementModel.IRP1Block = !Convert.ToBoolean(Convert.ToInt32(values[19]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }

                                        #endregion IRPlevel1
                                        #region IRPlevel2
                                        if (Validations.ValidateIRPLevels(MsgStrings.Level_Trader,
                                            values[20], ref FileMessage))
                                        {
                                            scripEntitlementModel.IRP2Block = !Convert.ToBoolean(Convert.ToInt32(values[20]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }
                                        #endregion IRPlevel2
                                        #region ASM_STLevel1
                                        if (Validations.ValidateASMLevels(MsgStrings.Graded_Surveillance_Measure,
                                            values[21], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_ST1Block = !Convert.ToBoolean(Convert.ToInt32(values[21]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }
                                        #endregion ASM_STLevel1
                                        #region ASM_STLevel2
                                        if (Validations.ValidateASMLevels(MsgStrings.GSM_For_All_Scrips,
                                            values[22], ref FileMessage))
                                        {
                                            scripEntitlementModel.ASM_ST2Block = !Convert.ToBoolean(Convert.ToInt32(values[22]));
                                        }
                                        else
                                        {
                                            fileErrors.AppendLine(lineCount + MsgStrings.LevelValidationEntitlement + FileMessage);
                                            WarningCount++;
                                        }
                                        #endregion ASM_STLevel2
                                    }
                                    // Only lines with no errors are staged. A line with warnings
                                    // only is staged and also reported.
                                    if (ErrorCount == 0)
                                    {

                                        // The id part of the key is Convert.ToInt32 of the name.
                                        // If that throws, the catch below logs it, and the line is
                                        // neither staged, reported nor counted.
                                        var Key = new KeyValuePair<string, int>(scripEntitlementModel.level,
                                            Convert.ToInt32(scripEntitlementModel.name));
                                        // TryAdd keeps the first line for a key. A later line with
                                        // the same level and id is dropped without a message,
                                        // though it is still counted.
                                        oScripEntitlementLocalMemoryUpload.TryAdd(Key, scripEntitlementModel);
                                        if (WarningCount > 0)
                                        {
                                            ErrorCollection.Add(fileErrors.ToString());
                                            // Removes a single empty entry if one is present. It
                                            // does not touch the text just added unless that text
                                            // was empty.
                                            ErrorCollection.Remove(string.Empty);
                                        }
                                    }
                                    else
                                    {
                                        if (WarningCount > 0 || ErrorCount > 0)
                                        {
                                            ErrorCollection.Add(fileErrors.ToString());
                                            ErrorCollection.Remove(string.Empty);
                                        }

                                    }
                                    // Counts every non-blank line that reaches this point, staged
                                    // or not. It was reset to zero before the header check.
                                    ErrorWindowVM.TotalCount++;
                                    if (ErrorCount > 0)
                                        TotalErrorCount++;
                                    if (WarningCount > 0)
                                        TotalWarningCount++;

                                }
                                catch (Exception err)
                                {
                                    ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
                                }
                                lineCount++;
                            }
                            // With no error or warning text, the user sees only the reply
                            // message. The error window opens only when there is such text.
                            if (ErrorCollection.Count == 0)
                            {
                                ReplyMessage = MsgStrings.NoUploadErrorsFound;

                            }
                            else
                            {
                                // An open error window is reused; otherwise a new one is created
                                // and owned by the main window. ShowDialog blocks until the user
                                // closes it. The commit below is then skipped, because
                                // ErrorCollection is not empty.
                                ErrorWindow window = System.Windows.Application.Current.Windows
                                           .OfType<ErrorWindow>().FirstOrDefault();
                                if (window != null)
                                {
                                    ReplyMessage = MsgStrings.UploadErrorsFound;
                                    window.Activate();
                                    window.ShowDialog();
                                }
                                else
                                {
                                    window = new ErrorWindow();
                                    window.Activate();
                                    window.Owner = System.Windows.Application.Current.MainWindow;
                                    ReplyMessage = MsgStrings.UploadErrorsFound;


                                    window.ShowDialog();


                                }
                            }
                        }
                    }
                    catch (Exception err)
                    {
                        // IO and file-load errors show the locked-file message. Any other failure,
                        // including the empty-file case, returns silently. Both paths skip the
                        // commit.
                        if (err is IOException || err is FileLoadException)
                        {
                            System.Windows.MessageBox.Show(MsgStrings.FileIsLockedWriteIntoAnyText,
                                MsgStrings.Upload, MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                            return;
                        }
                        else
                        {
                            return;
                        }
                    }
                }
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
            }

            // The commit runs only when a file was chosen and ErrorCollection is empty.
            if (result == System.Windows.Forms.DialogResult.OK)
            {
                // A full replace empties the shared dictionary and the form lists, then adds every
                // staged record, so members or traders absent from the file lose their records.
                // The lists are cleared first because PopulateBlockGroupData overwrites them only
                // from non-empty stored lists.
                if (FullReplace && ErrorCollection.Count == 0)
                {
                    MasterSharedMemory.objScripEntitlementDictBase.Clear();
                    BlockedScripList.Clear();
                    allowScrips.Clear();
                    groupBlock.Clear();

                    var oScripEntitlementClassMemoryUpload =
                        oScripEntitlementLocalMemoryUpload.ToList<KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel>>();
                    foreach (KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel> Obj in
                        oScripEntitlementClassMemoryUpload)
                    {
                        MasterSharedMemory.objScripEntitlementDictBase.TryAdd(Obj.Key, Obj.Value);
                    }
                    PopulateBlockGroupData();
                    ReplyMessage = MsgStrings.NoUploadErrorsFound;
                }
                else if (incremental && ErrorCollection.Count == 0)
                {

                    // Merge: staged records replace stored ones with the same key, and new keys
                    // are added. Stored records that are not in the file are kept.
                    var oScripEntitlementClassMemoryUpload =
                        oScripEntitlementLocalMemoryUpload.ToList<KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel>>();
                    foreach (KeyValuePair<KeyValuePair<string, int>, ScripEntitlementModel> Obj in
                        oScripEntitlementClassMemoryUpload)
                    {
                        if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(Obj.Key))
                        {
                            // TryUpdate replaces the value only if it still equals the one just
                            // read. If another thread changed it in between, the update is skipped
                            // without notice.
                            MasterSharedMemory.objScripEntitlementDictBase.TryUpdate(Obj.Key, Obj.Value,
                                 MasterSharedMemory.objScripEntitlementDictBase[Obj.Key]);
                        }
                        else
                        {
                            MasterSharedMemory.objScripEntitlementDictBase.TryAdd(Obj.Key, Obj.Value);
                        }

                    }
                    PopulateBlockGroupData();
                    ReplyMessage = MsgStrings.NoUploadErrorsFound;
                }

            }
            incremental = true;
        }
        /// <summary>
        /// Removes a code from the allowed list and saves. The same id checks as allow run first,
        /// so an unknown scrip is refused before the list is searched. An empty list and a code
        /// that is not in the list each give their own message.
        /// </summary>
        private void Execute_disallowScrips(object obj)
        {
            if (!IsMemberTraderNotSelected(MemberTraderSelected))
            {
                string ScripCode = string.Empty;
                ReplyMessage = MsgStrings.Empty;
                ReplyMessage = this.ValidateScripID_SurveillanceAllow(txtAllowedScrip, MsgStrings.SURVEILLANCE_DISALLOW);
                if (ReplyMessage == MsgStrings.Empty)
                {
                    if (isMemberSelected)
                    {
                        ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_DISALLOW);
                    }
                    else
                    {
                        ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_DISALLOW);
                    }
                }
                if (ReplyMessage == MsgStrings.Empty)
                {
                    long scripCode = 0;
                    // Numeric text is used as typed, so it must match the stored text exactly,
                    // leading zeros included.
                    if (!long.TryParse(txtAllowedScrip, out scripCode))
                    {
                        // Ids are converted through the ZALVITRO cash equity segment. A scrip listed
                        // only elsewhere will not match a stored code.
                        long ScripCode_SC = CommonFunctions.GetScripCodeFromScripID(txtAllowedScrip, MsgStrings.BSECM_Segment, CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString());
                        ScripCode = Convert.ToString(ScripCode_SC);
                    }
                    else
                    {
                        ScripCode = txtAllowedScrip;
                    }

                    // An empty list is reported before any search, with its own message.
                    if (allowScrips.Count == 0)
                    {
                        ReplyMessage = MsgStrings.NotAny1_ScripCode_Blocked;
                    }
                    else if (allowScrips.Contains(ScripCode))
                    {
                        allowScrips.Remove(ScripCode);
                        scripData_DestickWindowOnBlockUnBlockChange();
                        ReplyMessage = MsgStrings.Scrip_Disallowed;
                        txtAllowedScripCDID = string.Join("/", allowScrips);
                        txtAllowedScrip = string.Empty;
                    }
                    else
                    {
                        ReplyMessage = MsgStrings.ScripID_NotGroup1Member;
                    }
                }
            }
        }
        /// <summary>
        /// Builds the stored-record key from the current mode and selection. Convert.ToInt32 throws
        /// on text that is not an int, so callers rely on the earlier selection check. In member
        /// mode the selection is the session member id, the same number PopulateBlockGroupData
        /// uses.
        /// </summary>
        private KeyValuePair<string, int> CreateScripEntitlementKey_MemberTrader()
        {
            if (isMemberSelected)
            {
                KeyValuePair<string, int> keyvaluepair = new KeyValuePair<string, int>(MsgStrings.Member_Level, Convert.ToInt32(MemberTraderSelected));
                return keyvaluepair;
            }
            else
            {
                KeyValuePair<string, int> keyvaluepair_t = new KeyValuePair<string, int>(MsgStrings.Trader_Level, Convert.ToInt32(MemberTraderSelected));
                return keyvaluepair_t;
            }
        }
        /// <summary>
        /// Adds a code to the allowed list only when the scrip is otherwise blocked for the
        /// selected record. That means its group is in the stored groupBlock, or one of its
        /// surveillance levels has its block flag set. The check reads the stored record, not the
        /// form lists; the two agree because every edit is saved at once. Any exception is only
        /// logged.
        /// </summary>
        private void Execute_allowScrips(object obj)
        {
            try
            {
                if (!IsMemberTraderNotSelected(MemberTraderSelected))
                {
                    string ScripCode = string.Empty;
                    ReplyMessage = MsgStrings.Empty;
                    ReplyMessage = this.ValidateScripID_SurveillanceAllow(txtAllowedScrip, MsgStrings.SURVEILLANCE_ALLOW);
                    if (ReplyMessage == MsgStrings.Empty)
                    {
                        if (isMemberSelected)
                        {
                            ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_ALLOW);
                        }
                        else
                        {
                            ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_ALLOW);
                        }
                    }
                    if (ReplyMessage == MsgStrings.Empty)
                    {
                        long scripCode = 0;
                        if (!long.TryParse(txtAllowedScrip, out scripCode))
                        {
                            long ScripCode_SC = CommonFunctions.GetScripCodeFromScripID(txtAllowedScrip, MsgStrings.BSECM_Segment, CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString());
                            ScripCode = Convert.ToString(ScripCode_SC);
                        }
                        else
                        {
                            ScripCode = txtAllowedScrip;
                        }

                        // A code that is already allowed gives Scrip_CodeExists, and nothing
                        // changes.
                        if (!allowScrips.Contains(ScripCode))
                        {
                            long scripname = Convert.ToInt64(ScripCode);
                            // Direct indexing into the master. A code missing from it throws into
                            // the catch below, which only logs.
                            string GrpMatched = MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].GroupName;

                            bool isGroupPresent = false;
                            // With no stored records at all, isGroupPresent stays false and the
                            // allow is refused.
                            if (MasterSharedMemory.objScripEntitlementDictBase != null && MasterSharedMemory.objScripEntitlementDictBase.Count > 0)
                            {


                                var scripEntitlement_ = CreateScripEntitlementKey_MemberTrader();
                                // With no stored record, isGroupPresent stays false and the scrip
                                // cannot be allowed.
                                if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(scripEntitlement_))
                                {
                                    if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].groupBlock != null
                                        && MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].groupBlock.Contains(GrpMatched))
                                    {
                                        isGroupPresent = true;
                                    }

                                    // Each surveillance family is checked only when the master
                                    // value is not 100. Otherwise the master value selects one
                                    // flag of the stored record. Example: a scrip whose master GSM
                                    // value is 3 becomes allowable when GSM3Block is set. A family
                                    // can only set isGroupPresent to true, never back to false.
                                    if (!isGroupPresent)
                                    {
                                        //GSM Level check
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM != 100)
                                        {
                                            if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM0Block
                                            && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 0)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM1Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 1)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM2Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 2)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM3Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 3)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM4Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 4)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM5Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 5)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].GSM6Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].Filler2_GSM == 6)
                                                isGroupPresent = true;
                                        }

                                        //IRP level check
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].IRP != 100)
                                        {
                                            if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].IRP0Block
                                           && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].IRP == 0)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].IRP1Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].IRP == 1)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].IRP2Block
                                                && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].IRP == 2)
                                                isGroupPresent = true;

                                        }

                                        //SMS level check
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].SMS != 100)
                                        {
                                            // SMS has a single flag, so only master SMS value 1
                                            // can make a scrip allowable through this family.
                                            if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].SMS1Block
                                          && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].SMS == 1)
                                                isGroupPresent = true;
                                        }

                                        //ASM level check
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASM != 100)
                                        {
                                            if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_LT1Block
                                           && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASM == 1)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_LT2Block
                                               && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASM == 2)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_LT3Block
                                               && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASM == 3)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_LT4Block
                                               && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASM == 4)
                                                isGroupPresent = true;


                                        }

                                        //ASM_ST level check
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASMST != 100)
                                        {
                                            if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_ST1Block
                                           && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASMST == 1)
                                                isGroupPresent = true;
                                            else if (MasterSharedMemory.objScripEntitlementDictBase[scripEntitlement_].ASM_ST2Block
                                               && MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripname].ASMST == 2)
                                                isGroupPresent = true;
                                        }

                                    }
                                }
                            }

                            // On a refusal the input box keeps its text so the user can change it.
                            // The allowed-list text is refreshed either way.
                            if (isGroupPresent)
                            {
                                allowScrips.Add(ScripCode);
                                scripData_DestickWindowOnBlockUnBlockChange();
                                ReplyMessage = MsgStrings.Scrip_Allowed;
                                txtAllowedScripCDID = string.Join("/", allowScrips);
                                txtAllowedScrip = string.Empty;
                            }
                            else
                            {
                                ReplyMessage = MsgStrings.AllowedScripIDIsValid;
                                txtAllowedScripCDID = string.Join("/", allowScrips);
                            }
                        }
                        else
                        {
                            ReplyMessage = MsgStrings.Scrip_CodeExists;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ExceptionUtility.LogError(exc, (int)LogLevel.Error, MsgStrings.Empty);
            }

        }
        /// <summary>
        /// Exports every ZALVITRO scrip grouped by surveillance category and level. The first pass tags
        /// each code with a prefix. The prefix must begin with the index used in the second pass,
        /// followed by the export separator, because the writer matches entries by that start. For
        /// example, a scrip at GSM level 3 is tagged with Prefix_GSM3 and picked up by index 3.
        /// </summary>
        private void Execute_SurveillanceScrips(object obj)
        {
            try
            {
                bool isFileSelected = false;
                System.Windows.Forms.SaveFileDialog exportFile = new System.Windows.Forms.SaveFileDialog();
                exportFile.InitialDirectory =
                    Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(
                        System.Environment.CurrentDirectory, MsgStrings.Setting_File_Path_Import_Export))));
                if (!Directory.Exists(exportFile.InitialDirectory))
                    Directory.CreateDirectory(exportFile.InitialDirectory);

                exportFile.DefaultExt = MsgStrings.Txt_Default_Extension;
                string filter = MsgStrings.Txt_Files_Filter;
                exportFile.Filter = filter;
                // Cancelling the dialog ends the method without writing anything.
                if (exportFile.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    isFileSelected = true;
                }

                if (isFileSelected)
                {
                    List<string> scripLevels = new List<string>();
                    filter = exportFile.FileName;

                    // A scrip gets one tag for each family whose value has a case below, so it can
                    // appear in several sections. Values without a case, such as ASM 0 or SMP 1,
                    // add nothing.
                    foreach (ScripMasterBase scrip in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
                    {
                        string code = scrip.ScripCode.ToString();
                        switch (scrip.Filler2_GSM)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_GSM0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_GSM1 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_GSM2 + code); break;
                            case 3: scripLevels.Add(MsgStrings.Prefix_GSM3 + code); break;
                            case 4: scripLevels.Add(MsgStrings.Prefix_GSM4 + code); break;
                            case 5: scripLevels.Add(MsgStrings.Prefix_GSM5 + code); break;
                            case 6: scripLevels.Add(MsgStrings.Prefix_GSM6 + code); break;
                        }
                        switch (scrip.SMS)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_SMS0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_SMS1 + code); break;
                        }
                        switch (scrip.ASM)
                        {
                            case 1: scripLevels.Add(MsgStrings.Prefix_ASM1 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_ASM2 + code); break;
                            case 3: scripLevels.Add(MsgStrings.Prefix_ASM3 + code); break;
                            case 4: scripLevels.Add(MsgStrings.Prefix_ASM4 + code); break;
                        }
                        switch (scrip.ASMST)
                        {
                            case 1: scripLevels.Add(MsgStrings.Prefix_ASMST1 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_ASMST2 + code); break;
                        }
                        switch (scrip.IRP)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_IRP0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_IRP1 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_IRP2 + code); break;
                        }
                        switch (scrip.Default1)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_Default0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_Default1 + code); break;
                        }
                        switch (scrip.ICA)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_ICA0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_ICA1 + code); break;
                        }
                        switch (scrip.Pledge)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_Pledge0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_Pledge1 + code); break;
                        }
                        switch (scrip.TotalPledge)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_TotalPledge0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_TotalPledge1 + code); break;
                        }
                        switch (scrip.SMP)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_SMP0 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_SMP2 + code); break;
                        }
                        switch (scrip.ESM)
                        {
                            case 0: scripLevels.Add(MsgStrings.Prefix_ESM0 + code); break;
                            case 1: scripLevels.Add(MsgStrings.Prefix_ESM1 + code); break;
                            case 2: scripLevels.Add(MsgStrings.Prefix_ESM2 + code); break;
                        }
                    }

                    // A StreamWriter with Encoding.UTF8 starts the file with a byte order mark.
                    // Passing false overwrites any existing file.
                    StreamWriter streamWriter = new StreamWriter(filter, false, Encoding.UTF8);
                    streamWriter.WriteLine(MsgStrings.Header_GSM);
                    // For GSM the index and the printed level are the same number, 0 to 6. Each
                    // call scans the whole tag list, so the export makes 31 passes over it.
                    for (int level = 0; level <= 6; level++)
                    {
                        ValidateScripID_MemberLevel(level, scripLevels, streamWriter, level);
                    }
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_SMS);
                    // From here on, the first argument selects the tag and the second is the level
                    // printed. For example, call (9, …, 1) writes the line labelled 1 under the
                    // ASM header, and calls 26 and 27 print 0 and 2 under SMP.
                    ValidateScripID_MemberLevel(7, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(8, scripLevels, streamWriter, 1);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_ASM);
                    ValidateScripID_MemberLevel(9, scripLevels, streamWriter, 1);
                    ValidateScripID_MemberLevel(10, scripLevels, streamWriter, 2);
                    ValidateScripID_MemberLevel(11, scripLevels, streamWriter, 3);
                    ValidateScripID_MemberLevel(12, scripLevels, streamWriter, 4);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_ASMST);
                    ValidateScripID_MemberLevel(13, scripLevels, streamWriter, 1);
                    ValidateScripID_MemberLevel(14, scripLevels, streamWriter, 2);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_IRP);
                    ValidateScripID_MemberLevel(15, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(16, scripLevels, streamWriter, 1);
                    ValidateScripID_MemberLevel(17, scripLevels, streamWriter, 2);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_Default);
                    ValidateScripID_MemberLevel(18, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(19, scripLevels, streamWriter, 1);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_ICA);
                    ValidateScripID_MemberLevel(20, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(21, scripLevels, streamWriter, 1);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_Pledge);
                    ValidateScripID_MemberLevel(22, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(23, scripLevels, streamWriter, 1);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_TotalPledge);
                    ValidateScripID_MemberLevel(24, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(25, scripLevels, streamWriter, 1);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_SMP);
                    ValidateScripID_MemberLevel(26, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(27, scripLevels, streamWriter, 2);
                    streamWriter.WriteLine(MsgStrings.Surveillance_Separator);
                    streamWriter.WriteLine(MsgStrings.Header_ESM);
                    ValidateScripID_MemberLevel(28, scripLevels, streamWriter, 0);
                    ValidateScripID_MemberLevel(29, scripLevels, streamWriter, 1);
                    ValidateScripID_MemberLevel(30, scripLevels, streamWriter, 2);
                    streamWriter.Close();
                    ReplyMessage = MsgStrings.SurveillanceExportedAt + exportFile.FileName;
                }
            }
            catch (IOException exc)
            {
                ExceptionUtility.LogError(exc, (int)LogLevel.Error, MsgStrings.Empty);
                System.Windows.MessageBox.Show(MsgStrings.SurveillanceFileLocked, MsgStrings.Information,
                    MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
                System.Windows.MessageBox.Show(MsgStrings.SurveillanceExportError, MsgStrings.Error,
                    MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }
        /// <summary>
        /// Adds a code to the form's blocked list and saves. Unlike the group and allow commands,
        /// it has no upfront selection guard. A missing id is caught by the member or trader check
        /// after the code check, so when both are missing the user sees the code message first.
        /// </summary>
        private void Execute_blockScrips(object obj)
        {
            string ScripCode = string.Empty;
            ReplyMessage = MsgStrings.Empty;
            ReplyMessage = this.ValidateScripID_SurveillanceBlock(BlockScripCodeID, MsgStrings.SURVEILLANCE_BLOCK);
            if (ReplyMessage == MsgStrings.Empty)
            {
                if (isMemberSelected)
                {
                    ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_BLOCK);
                }
                else
                {
                    ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_BLOCK);
                }
            }
            if (ReplyMessage == MsgStrings.Empty)
            {
                long scripCode = 0;
                if (!long.TryParse(BlockScripCodeID, out scripCode))
                {
                    long ScripCode_SC = CommonFunctions.GetScripCodeFromScripID(BlockScripCodeID, MsgStrings.BSECM_Segment, CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString());
                    ScripCode = Convert.ToString(ScripCode_SC);
                }
                else
                {
                    ScripCode = BlockScripCodeID;
                }
                // A code already in the list gives Scrip_CodeNotExists, and nothing changes.
                if (!BlockedScripList.Contains(ScripCode))
                {
                    BlockedScripList.Add(ScripCode);
                    scripData_DestickWindowOnBlockUnBlockChange();
                    ReplyMessage = MsgStrings.Scrip_Blocked;
                    BlockedScrips = string.Join("/", BlockedScripList);
                    BlockScripCodeID = string.Empty;
                }
                else
                {
                    ReplyMessage = MsgStrings.Scrip_CodeNotExists;
                }
            }
        }
        /// <summary>
        /// Mirror of the block command, without the size limit. The code is removed only if its
        /// text, after any id conversion, exactly matches a listed entry.
        /// </summary>
        private void Execute_unblockScrips(object obj)
        {
            string ScripCode = string.Empty;
            ReplyMessage = MsgStrings.Empty;
            ReplyMessage = this.ValidateScripID_SurveillanceBlock(BlockScripCodeID, MsgStrings.SURVEILLANCE_UNBLOCK);
            if (ReplyMessage == MsgStrings.Empty)
            {
                if (isMemberSelected)
                {
                    ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_UNBLOCK);
                }
                else
                {
                    ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.SURVEILLANCE_UNBLOCK);
                }
            }
            if (ReplyMessage == MsgStrings.Empty)
            {
                long scripCode = 0;
                if (!long.TryParse(BlockScripCodeID, out scripCode))
                {
                    long ScripCode_SC = CommonFunctions.GetScripCodeFromScripID(BlockScripCodeID, MsgStrings.BSECM_Segment, CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString());
                    ScripCode = Convert.ToString(ScripCode_SC);
                }
                else
                {
                    ScripCode = BlockScripCodeID;
                }
                if (BlockedScripList.Contains(ScripCode))
                {
                    BlockedScripList.Remove(ScripCode);
                    scripData_DestickWindowOnBlockUnBlockChange();
                    ReplyMessage = MsgStrings.Scrip_Unblocked;
                    BlockedScrips = string.Join("/", BlockedScripList);
                    BlockScripCodeID = string.Empty;
                }
                else
                {
                    ReplyMessage = MsgStrings.Scrip_NotInExists;
                }
            }
        }
        /// <summary>
        /// Adds the selected group to groupBlock, saves, and moves the selection back to the first
        /// list item, the placeholder, so the next block needs a new choice. A group that is
        /// already blocked gives AllGroupsBlocked.
        /// </summary>
        private void Execute_blockGroup(object obj)
        {
            if (!IsMemberTraderNotSelected(MemberTraderSelected))
            {
                ReplyMessage = MsgStrings.Empty;
                ReplyMessage = this.ValidateGroupSelected(GroupSelected, MsgStrings.GROUP_BLOCK);
                if (ReplyMessage == MsgStrings.Empty)
                {
                    if (isMemberSelected)
                    {
                        ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.GROUP_BLOCK);
                    }
                    else
                    {
                        ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.GROUP_BLOCK);
                    }
                }
                if (ReplyMessage == MsgStrings.Empty)
                {
                    if (!groupBlock.Contains(GroupSelected))
                    {
                        groupBlock.Add(GroupSelected);
                        BlockGroup = string.Join("/", groupBlock);
                        scripData_DestickWindowOnBlockUnBlockChange();
                        ReplyMessage = MsgStrings.Group_Blocked;
                        if (GroupList != null && GroupList.Count > 0)
                        {
                            if (!string.IsNullOrEmpty(GroupList[0]))
                            {
                                GroupSelected = GroupList[0];
                            }
                        }
                    }
                    else
                    {
                        ReplyMessage = MsgStrings.AllGroupsBlocked;
                    }
                }
            }
        }
        /// <summary>
        /// Reverse of the group block. A group not in the list gives GroupXIsAllowed. On success,
        /// the selection also returns to the first item.
        /// </summary>
        private void Execute_unblockGroup(object obj)
        {
            if (!IsMemberTraderNotSelected(MemberTraderSelected))
            {
                ReplyMessage = MsgStrings.Empty;
                ReplyMessage = this.ValidateGroupSelected(GroupSelected, MsgStrings.GROUP_UNBLOCK);
                if (ReplyMessage == MsgStrings.Empty)
                {
                    if (isMemberSelected)
                    {
                        ReplyMessage = ValidateMemberSelected(MemberTraderSelected, MsgStrings.GROUP_UNBLOCK);
                    }
                    else
                    {
                        ReplyMessage = ValidateTraderSelected(MemberTraderSelected, MsgStrings.GROUP_UNBLOCK);
                    }
                }
                if (ReplyMessage == MsgStrings.Empty)
                {
                    if (groupBlock.Contains(GroupSelected))
                    {
                        groupBlock.Remove(GroupSelected);
                        scripData_DestickWindowOnBlockUnBlockChange();
                        BlockGroup = string.Join("/", groupBlock);
                        ReplyMessage = MsgStrings.Group_Unblocked;
                        if (GroupList != null && GroupList.Count > 0)
                        {
                            if (!string.IsNullOrEmpty(GroupList[0]))
                            {
                                GroupSelected = GroupList[0];
                            }
                        }
                    }
                    else
                    {
                        ReplyMessage = MsgStrings.GroupXIsAllowed;
                    }
                }
            }
        }
        /// <summary>
        /// Clears the form first, while the previous selection is still in place; if that selection
        /// is empty, the flag setters keep their old values. It then hides the member-level
        /// checkbox and selects the session member id. Unlike TraderMain, it does not load the
        /// stored record here.
        /// </summary>
        private void ExecuteMemberMain(object obj)
        {
            Clear_FormFields();
            if (obj != null)
            {
                if (Convert.ToString(obj) == MsgStrings.Member)
                {
                    IsApplyMemberLevelBlockingVisible = MsgStrings.Collapsed;
                    PopulateMemberTraderIDComboBox(Convert.ToString(obj));
                }
            }

        }
        /// <summary>
        /// Clears the form, shows the member-level checkbox and loads the trader list, which
        /// empties the selection. When isMemberSelected is already false, PopulateBlockGroupData
        /// then finds no selection, and the form stays cleared until a trader is picked. If the
        /// parameter is not the trader name, only the clear and the load run.
        /// </summary>
        public void TraderMain(object obj)
        {
            Clear_FormFields();
            if (obj != null)
            {
                if (Convert.ToString(obj) == MsgStrings.Trader)
                {
                    IsApplyMemberLevelBlockingVisible = MsgStrings.Visible;
                    isApplyMemberLevelBlocking = true;
                    PopulateMemberTraderIDComboBox(Convert.ToString(obj));
                }
            }
            PopulateBlockGroupData();
        }
        /// <summary>
        /// Refills the id list for the given mode. Member mode lists only the session member id and
        /// selects it. Trader mode lists every trader id ordered by dictionary key and clears the
        /// member-level flag and the selection. It also writes straight to the combo box of the
        /// first open Scrip_Block_Unblock window, so that window must be open. With no traders, the
        /// list is left empty and the selection keeps its old value.
        /// </summary>
        public void PopulateMemberTraderIDComboBox(string IsMemberOrTrader)
        {
            if (!string.IsNullOrEmpty(IsMemberOrTrader))
            {
                MemberTraderList.Clear();
                if (IsMemberOrTrader == MsgStrings.Member)
                {
                    MemberTraderList.Add(SingletonClass.GETInstance.MemberId.ToString());
                    MemberTraderSelected = MemberTraderList[0];
                }
                else if (IsMemberOrTrader == MsgStrings.Trader)
                {
                    var traderEntitlementModel = MasterSharedMemory.objTraderEntitlementDictBase?.OrderBy(p => p.Key).ToList();
                    if (traderEntitlementModel != null && traderEntitlementModel.Count > 0)
                    {
                        foreach (var item in traderEntitlementModel)
                        {
                            MemberTraderList.Add(item.Value.TraderId);
                        }
                        isApplyMemberLevelBlocking = false;
                        Application.Current.Windows.OfType<Scrip_Block_Unblock>().FirstOrDefault().cmbMemberTraderList.ItemsSource = MemberTraderList;
                        MemberTraderSelected = string.Empty;
                        Application.Current.Windows.OfType<Scrip_Block_Unblock>().FirstOrDefault().cmbMemberTraderList.SelectedItem = MemberTraderSelected;
                    }
                }

            }

        }
        /// <summary>
        /// Writes every stored record to a fixed-width binary file in the working directory.
        /// Layout: an int count, then per record 10 chars of level, 30 of name, an int 1 or 0 for
        /// member-level apply, 8000 chars of blocked codes, 55 of groups and 200 of allowed codes,
        /// then an int holding the flags. The lists are '/'-joined, and all text fields are padded
        /// with '\0'. Null records are skipped but still included in the count.
        /// </summary>
        public void UploadInLocalMemory()
        {

            BinaryWriter writer = null;
            try
            {


                // FileMode.Create truncates an existing file before anything is written. A later
                // error leaves a partial file, which finally closes.
                writer = new BinaryWriter(File.Open(Directory.GetCurrentDirectory() + MsgStrings.Entitlement_Binary, FileMode.Create));
                // If the dictionary is null, .Value throws, the error is logged and the file is
                // left empty.
                writer.Write((MasterSharedMemory.objScripEntitlementDictBase?.Count()).Value);

                foreach (ScripEntitlementModel item in MasterSharedMemory.objScripEntitlementDictBase?.Values)
                {
                    if (item != null)
                    {
                        char[] result;
                        if (item.level != null)
                        {
                            // PadRight only widens, so a longer string is written at full length
                            // and shifts every field after it. BinaryWriter writes chars as UTF-8
                            // and ints as 4 bytes. With single-byte text, a record whose strings
                            // fit takes 10+30+4+8000+55+200+4 = 8303 bytes.
                            result = item.level.PadRight(10, '\0').ToCharArray();
                            writer.Write(result);
                        }
                        else
                        {
                            result = string.Empty.PadRight(10, '\0').ToCharArray();
                            writer.Write(result);
                        }

                        if (item.name != null)
                        {
                            result = item.name.PadRight(30, '\0').ToCharArray();
                            writer.Write(result);
                        }
                        else
                        {
                            result = string.Empty.PadRight(30, '\0').ToCharArray();
                            writer.Write(result);
                        }

                        if (item.isMemberLevelApply)
                        {
                            writer.Write(1);

                        }
                        else
                        {
                            writer.Write(0);
                        }

                        StringBuilder sb = new StringBuilder();
                        if (item.BlockedScripList != null && item.BlockedScripList.Count > 0)
                        {
                            sb.Append(string.Join("/", item.BlockedScripList));
                            writer.Write(sb.ToString().PadRight(8000, '\0').ToCharArray());
                        }
                        else
                        {
                            writer.Write(string.Empty.PadRight(8000, '\0').ToCharArray());
                        }
                        if (item.groupBlock != null && item.groupBlock.Count > 0)
                        {
                            StringBuilder sg = new StringBuilder();
                            sg.Append(string.Join("/", item.groupBlock));
                            writer.Write(sg.ToString().PadRight(55, '\0').ToCharArray());
                        }
                        else
                        {
                            writer.Write(string.Empty.PadRight(55, '\0').ToCharArray());
                        }
                        if (item.allowScrips != null && item.allowScrips.Count > 0)
                        {
                            StringBuilder sa = new StringBuilder();
                            sa.Append(string.Join("/", item.allowScrips));
                            writer.Write(sa.ToString().PadRight(200, '\0').ToCharArray());
                        }
                        else
                        {
                            writer.Write(string.Empty.PadRight(200, '\0').ToCharArray());
                        }
                        // Builds a 26-digit binary string with two digits per flag; the last char
                        // is the lowest bit. A blocked flag sets the higher bit of its pair and an
                        // unblocked one the lower bit. GSM0 uses bits 1 and 0, GSM1 bits 3 and 2,
                        // and so on up to IRP2 at bits 25 and 24. ASM_LT3, ASM_LT4 and both ASM_ST
                        // flags are not in this value.
                        char[] charArray = new char[26];
                        if (true == item.GSM0Block)
                        {
                            charArray[25] = '0';
                            charArray[24] = '1';
                        }
                        else
                        {
                            charArray[25] = '1';
                            charArray[24] = '0';
                        }
                        if (true == item.GSM1Block)
                        {
                            charArray[23] = '0';
                            charArray[22] = '1';
                        }
                        else
                        {
                            charArray[23] = '1';
                            charArray[22] = '0';
                        }
                        if (true == item.GSM2Block)
                        {
                            charArray[21] = '0';
                            charArray[20] = '1';
                        }
                        else
                        {
                            charArray[21] = '1';
                            charArray[20] = '0';
                        }
                        if (true == item.GSM3Block)
                        {
                            charArray[19] = '0';
                            charArray[18] = '1';
                        }
                        else
                        {
                            charArray[19] = '1';
                            charArray[18] = '0';
                        }
                        if (true == item.GSM4Block)
                        {
                            charArray[17] = '0';
                            charArray[16] = '1';
                        }
                        else
                        {
                            charArray[17] = '1';
                            charArray[16] = '0';
                        }
                        if (true == item.GSM5Block)
                        {
                            charArray[15] = '0';
                            charArray[14] = '1';
                        }
                        else
                        {
                            charArray[15] = '1';
                            charArray[14] = '0';
                        }
                        if (true == item.GSM6Block)
                        {
                            charArray[13] = '0';
                            charArray[12] = '1';
                        }
                        else
                        {
                            charArray[13] = '1';
                            charArray[12] = '0';
                        }
                        if (true == item.SMS1Block)
                        {
                            charArray[11] = '0';
                            charArray[10] = '1';
                        }
                        else
                        {
                            charArray[11] = '1';
                            charArray[10] = '0';
                        }
                        if (true == item.ASM_LT1Block)
                        {
                            charArray[9] = '0';
                            charArray[8] = '1';
                        }
                        else
                        {
                            charArray[9] = '1';
                            charArray[8] = '0';
                        }
                        if (true == item.ASM_LT2Block)
                        {
                            charArray[7] = '0';
                            charArray[6] = '1';
                        }
                        else
                        {
                            charArray[7] = '1';
                            charArray[6] = '0';
                        }
                        if (true == item.IRP0Block)
                        {
                            charArray[5] = '0';
                            charArray[4] = '1';
                        }
                        else
                        {
                            charArray[5] = '1';
                            charArray[4] = '0';
                        }
                        if (true == item.IRP1Block)
                        {
                            charArray[3] = '0';
                            charArray[2] = '1';
                        }
                        else
                        {
                            charArray[3] = '1';
                            charArray[2] = '0';
                        }
                        if (true == item.IRP2Block)
                        {
                            charArray[1] = '0';
                            charArray[0] = '1';
                        }
                        else
                        {
                            charArray[1] = '1';
                            charArray[0] = '0';
                        }
                        // Examples: every flag unblocked gives 22369621, every flag blocked gives
                        // 44739242, and only GSM0 blocked gives 22369622. Only 26 bits are used,
                        // so the value always fits in an int.
                        int result1 = Convert.ToInt32(new string(charArray), 2);
                        writer.Write(result1);
                    }
                }
            }
            catch (IOException exc)
            {
                ExceptionUtility.LogError(exc, (int)LogLevel.Error, MsgStrings.Empty);
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
            }
            finally
            {
                writer?.Close();
            }
        }
        private void ExecuteGSMLevelBlocking(object obj)
        {
            scripData_DestickWindowOnBlockUnBlockChange();
        }
        /// <summary>
        /// Puts the placeholder first, then adds every key of GroupWiseLimitDict in sorted order,
        /// skipping any already present, and selects the placeholder. Errors are logged and
        /// rethrown, so a failure here makes the constructor, and GetInstance, throw.
        /// </summary>
        private void PopulateGroup()
        {
            try
            {
                GroupList.Add(MsgStrings.Group_Not_Applicable);
                List<string> group = new List<string>();
                group = MasterSharedMemory.GroupWiseLimitDict.OrderBy(p => p.Key).Select(z => z.Key).ToList();
                foreach (var item in group)
                {
                    if (!GroupList.Contains(item))
                        GroupList.Add(item);
                }
                GroupSelected = GroupList[0];
            }
            catch (Exception err)
            {
                ExceptionUtility.LogError(err, (int)LogLevel.Error, MsgStrings.Empty);
                throw;
            }

        }
        /// <summary>
        /// Loads the stored record for the current selection into the form. Member mode keys by the
        /// session member id: if a record is found it clears and loads, otherwise it leaves the
        /// form alone. Trader mode loads without clearing when a record is found and clears when
        /// none is. Loading overwrites lists and texts only from non-empty stored values, so
        /// callers clear first.
        /// </summary>
        private void PopulateBlockGroupData()
        {
            if (isMemberSelected == true)
            {
                var Key = new KeyValuePair<string, int>(MsgStrings.Member_Level, Convert.ToInt32(SingletonClass.GETInstance.MemberId));
                if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(Key))
                {
                    ScripEntitlementModel scripEntitlementModel = MasterSharedMemory.objScripEntitlementDictBase[Key];

                    Clear_FormFields();
                    scripData_UpdatedPopulateBlockGroupData(scripEntitlementModel);
                }
            }
            else
            {
                if (!string.IsNullOrEmpty(MemberTraderSelected))
                {
                    var Key = new KeyValuePair<string, int>(MsgStrings.Trader_Level, Convert.ToInt32(MemberTraderSelected));
                    if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(Key))
                    {
                        ScripEntitlementModel scripEntitlementModel = MasterSharedMemory.objScripEntitlementDictBase[Key];
                        scripData_UpdatedPopulateBlockGroupData(scripEntitlementModel);
                    }
                    else
                    {
                        Clear_FormFields();
                    }
                }

            }
        }
        /// <summary>
        /// Resets every form field. ReplyMessage is cleared last because the flag setters write the
        /// id-required message when no id is selected. In that state the flags keep their old
        /// values, since the setters ignore writes without a selection.
        /// </summary>
        private void Clear_FormFields()
        {
            BlockGroup = string.Empty;
            BlockedScrips = string.Empty;
            txtAllowedScripCDID = string.Empty;

            blockGsmLevel0 = false;
            blockGsmLevel1 = false;
            blockGsmLevel2 = false;
            blockGsmLevel3 = false;
            blockGsmLevel4 = false;
            blockGsmLevel5 = false;
            blockGsmLevel6 = false;

            blockSmsLevel1 = false;

            blockASM_LTLevel1 = false;
            blockASM_LTLevel2 = false;
            blockASM_LTLevel3 = false;
            blockASM_LTLevel4 = false;

            blockIRPLevel0 = false;
            blockIRPLevel1 = false;
            blockIRPLevel2 = false;

            blockASM_STLevel1 = false;
            blockASM_STLevel2 = false;

            isApplyMemberLevelBlocking = true;

            BlockedScripList.Clear();
            allowScrips.Clear();
            groupBlock.Clear();
            ReplyMessage = string.Empty;
        }
        /// <summary>
        /// Saves the form into the stored record for the current selection. An existing record is
        /// changed in place, so any holder of that object sees the change; otherwise a new record
        /// is added. In trader mode with no selection, nothing is saved. A non-numeric id makes
        /// Convert.ToInt32 throw, and this method does not catch it.
        /// </summary>
        private void scripData_DestickWindowOnBlockUnBlockChange()
        {
            if (isMemberSelected)
            {
                var Key = new KeyValuePair<string, int>(MsgStrings.Member_Level, Convert.ToInt32(SingletonClass.GETInstance.MemberId));
                if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(Key))
                {
                    FillScripEntitlementModel(MasterSharedMemory.objScripEntitlementDictBase[Key], MsgStrings.Member_Level);
                }
                else
                {
                    ScripEntitlementModel scripEntitlementModel = new ScripEntitlementModel();
                    FillScripEntitlementModel(scripEntitlementModel, MsgStrings.Member_Level);
                    // The lookup above keys by the session member id, and the new record by the
                    // selection. In member mode the list holds only the session id, so both keys
                    // match.
                    var newKey = new KeyValuePair<string, int>(MsgStrings.Member_Level, Convert.ToInt32(MemberTraderSelected));
                    MasterSharedMemory.objScripEntitlementDictBase.TryAdd(newKey, scripEntitlementModel);
                }
            }
            else if (!string.IsNullOrEmpty(MemberTraderSelected))
            {
                var Key = new KeyValuePair<string, int>(MsgStrings.Trader_Level, Convert.ToInt32(MemberTraderSelected));
                if (MasterSharedMemory.objScripEntitlementDictBase.ContainsKey(Key))
                {
                    FillScripEntitlementModel(MasterSharedMemory.objScripEntitlementDictBase[Key], MsgStrings.Trader_Level);
                }
                else
                {
                    ScripEntitlementModel scripEntitlementModel = new ScripEntitlementModel();
                    FillScripEntitlementModel(scripEntitlementModel, MsgStrings.Trader_Level);
                    MasterSharedMemory.objScripEntitlementDictBase.TryAdd(Key, scripEntitlementModel);
                }
            }
        }
        /// <summary>
        /// Copies the form into a record. Lists are copied with Clear and AddRange rather than
        /// shared, so later form edits reach the record only through the next save. The level comes
        /// from the caller, and the name is the selected id text.
        /// </summary>
        private void FillScripEntitlementModel(ScripEntitlementModel scripEntitlementModel, string level)
        {
            scripEntitlementModel.isMemberLevelApply = isApplyMemberLevelBlocking;
            scripEntitlementModel.GSM0Block = blockGsmLevel0;
            scripEntitlementModel.GSM1Block = blockGsmLevel1;
            scripEntitlementModel.GSM2Block = blockGsmLevel2;
            scripEntitlementModel.GSM3Block = blockGsmLevel3;
            scripEntitlementModel.GSM4Block = blockGsmLevel4;
            scripEntitlementModel.GSM5Block = blockGsmLevel5;
            scripEntitlementModel.GSM6Block = blockGsmLevel6;
            scripEntitlementModel.SMS1Block = blockSmsLevel1;
            scripEntitlementModel.ASM_LT1Block = blockASM_LTLevel1;
            scripEntitlementModel.ASM_LT2Block = blockASM_LTLevel2;
            scripEntitlementModel.ASM_LT3Block = blockASM_LTLevel3;
            scripEntitlementModel.ASM_LT4Block = blockASM_LTLevel4;
            scripEntitlementModel.IRP0Block = blockIRPLevel0;
            scripEntitlementModel.IRP1Block = blockIRPLevel1;
            scripEntitlementModel.IRP2Block = blockIRPLevel2;
            scripEntitlementModel.ASM_ST1Block = blockASM_STLevel1;
            scripEntitlementModel.ASM_ST2Block = blockASM_STLevel2;

            if (scripEntitlementModel.groupBlock != null)
                scripEntitlementModel.groupBlock.Clear();
            else
                scripEntitlementModel.groupBlock = new List<string>();
            scripEntitlementModel.groupBlock.AddRange(groupBlock);

            if (scripEntitlementModel.BlockedScripList != null)
                scripEntitlementModel.BlockedScripList.Clear();
            else
                scripEntitlementModel.BlockedScripList = new List<string>();
            scripEntitlementModel.BlockedScripList.AddRange(BlockedScripList);

            if (scripEntitlementModel.allowScrips != null)
                scripEntitlementModel.allowScrips.Clear();
            else
                scripEntitlementModel.allowScrips = new List<string>();
            scripEntitlementModel.allowScrips.AddRange(allowScrips);

            scripEntitlementModel.level = level;
            scripEntitlementModel.name = MemberTraderSelected;
        }
        /// <summary>
        /// Copies a stored record into the form. Each list and its display text are replaced only
        /// when the stored list is non-empty, so an empty stored list leaves whatever the form
        /// held. The flags go through the guarded setters, so they load only while an id is
        /// selected.
        /// </summary>
        private void scripData_UpdatedPopulateBlockGroupData(ScripEntitlementModel scripEntitlementModel)
        {
            if (scripEntitlementModel != null)
            {
                if (scripEntitlementModel.groupBlock != null && scripEntitlementModel.groupBlock.Count > 0)
                    BlockGroup = string.Join("/", scripEntitlementModel.groupBlock);

                if (scripEntitlementModel.BlockedScripList != null && scripEntitlementModel.BlockedScripList.Count > 0)
                    BlockedScrips = string.Join("/", scripEntitlementModel.BlockedScripList);

                if (scripEntitlementModel.allowScrips != null && scripEntitlementModel.allowScrips.Count > 0)
                    txtAllowedScripCDID = string.Join("/", scripEntitlementModel.allowScrips);

                if (scripEntitlementModel.groupBlock != null && scripEntitlementModel.groupBlock.Count > 0)
                {
                    if (groupBlock != null)
                    {
                        groupBlock.Clear();
                    }
                    else
                    {
                        groupBlock = new List<string>();
                    }
                    groupBlock.AddRange(scripEntitlementModel.groupBlock);
                }

                if (scripEntitlementModel.BlockedScripList != null && scripEntitlementModel.BlockedScripList.Count > 0)
                {
                    if (BlockedScripList != null)
                    {
                        BlockedScripList.Clear();
                    }
                    else
                    {
                        BlockedScripList = new List<string>();
                    }
                    BlockedScripList.AddRange(scripEntitlementModel.BlockedScripList);
                }

                if (scripEntitlementModel.allowScrips != null && scripEntitlementModel.allowScrips.Count > 0)
                {
                    if (allowScrips != null)
                    {
                        allowScrips.Clear();
                    }
                    else
                    {
                        allowScrips = new List<string>();
                    }
                    allowScrips.AddRange(scripEntitlementModel.allowScrips);
                }

                blockGsmLevel0 = scripEntitlementModel.GSM0Block;
                blockGsmLevel1 = scripEntitlementModel.GSM1Block;
                blockGsmLevel2 = scripEntitlementModel.GSM2Block;
                blockGsmLevel3 = scripEntitlementModel.GSM3Block;
                blockGsmLevel4 = scripEntitlementModel.GSM4Block;
                blockGsmLevel5 = scripEntitlementModel.GSM5Block;
                blockGsmLevel6 = scripEntitlementModel.GSM6Block;
                blockSmsLevel1 = scripEntitlementModel.SMS1Block;
                blockASM_LTLevel1 = scripEntitlementModel.ASM_LT1Block;
                blockASM_LTLevel2 = scripEntitlementModel.ASM_LT2Block;
                blockASM_LTLevel3 = scripEntitlementModel.ASM_LT3Block;
                blockASM_LTLevel4 = scripEntitlementModel.ASM_LT4Block;
                blockIRPLevel0 = scripEntitlementModel.IRP0Block;
                blockIRPLevel1 = scripEntitlementModel.IRP1Block;
                blockIRPLevel2 = scripEntitlementModel.IRP2Block;
                blockASM_STLevel1 = scripEntitlementModel.ASM_ST1Block;
                blockASM_STLevel2 = scripEntitlementModel.ASM_ST2Block;
                isApplyMemberLevelBlocking = scripEntitlementModel.isMemberLevelApply;

            }
        }
        /// <summary>
        /// A new selection clears the form and then loads that id's stored record. Without the
        /// clear, fields absent from the new record would keep the previous id's values.
        /// </summary>
        private void ExecuteMemberTraderListChange(Object obj)
        {
            Clear_FormFields();
            PopulateBlockGroupData();
        }
        private void ExecuteGroupListChange(Object obj)
        {
        }
        private void ExecuteSubmit(object sender)
        {
        }
        /// <summary>
        /// Hides the window instead of closing it, so this instance and its state stay alive for
        /// the next opening. The owner window is re-enabled and activated, the window is removed
        /// from the shared window dictionary, and focus then returns to the main window.
        /// </summary>
        private void executeCloseWindow(object obj)
        {
            Scrip_Block_Unblock ScripBlockUnblock_Window = Application.Current.Windows.OfType<Scrip_Block_Unblock>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(ScripBlockUnblock_Window);
            if (ScripBlockUnblock_Window.Owner != null)
            {
                ScripBlockUnblock_Window.Owner.IsEnabled = true;
                ScripBlockUnblock_Window.Owner.Focus();
                ScripBlockUnblock_Window.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(ScripBlockUnblock_Window?.Name);
            ScripBlockUnblock_Window?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        #region Executes

        /// <summary>
        /// NextSkip and BackSkip pass their command parameter on to TraderEntitlementMenuVM.
        /// Nothing is saved first, but every edit in this form was already saved when it was made.
        /// </summary>
        private void ExecuteNextSkip(Object obj)
        {
            TraderEntitlementMenuVM.UploadGenerate_Click(obj);
        }
        private void ExecuteBackSkip(Object obj)
        {
            TraderEntitlementMenuVM.ClientMasterWindow_Click(obj);
        }



        #endregion Executes

        #endregion Custom Variables
    }
}
