/*
 * Backs the window that lists parent institutional instructions and the split instructions made
 * from them. It exposes grids, filter fields, totals, per-exchange market figures and visibility
 * flags to the view, with lazily built commands whose handlers live in other parts of this partial
 * class. Selecting a row in either grid records the row index and calls a selection handler, and
 * each filter field reruns FilterChange when set. The constructor reads permission flags from
 * MemoryManager into mostly static visibility properties, so every instance shares them. It then
 * starts a one-second timer that works through MainWindowVM's queue of split instruction keys
 * under a shared mutex, recalling accepted splits once they are older than a configured delay and
 * showing a recall popup on the UI thread.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Profiling;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Declared without an initial value, so it stays null until code elsewhere in the class
        /// assigns it.
        /// </summary>
        private string[] _columnNames;

        /// <summary>
        /// Static, so one delegate is shared by every instance of this view model; it stays null
        /// until a handler is attached.
        /// </summary>
        public static System.Action<ScripDetails> ActionRefresh;

        /// <summary>
        /// Raises a change notification on every assignment, even when the new value equals the old
        /// one.
        /// </summary>
        public bool IsFromBatch
        {
            get
            {
                return _IsFromBatch;
            }
            set
            {
                _IsFromBatch = value;
                NotifyPropertyChanged(nameof(IsFromBatch));
            }
        }
        bool _IsFromBatch = false;

        /// <summary>
        /// A plain public field, so changing it raises no notification and bound controls will not
        /// see the change.
        /// </summary>
        public string ParentBatchFileName = String.Empty;
        /// <summary>
        /// Public backing store for GetInstance; code that assigns it directly replaces the
        /// instance GetInstance hands out.
        /// </summary>
        public static InstitutionParentSplitInstructionViewModel _getinstance;
        /// <summary>
        /// Builds the instance on the first read and returns that same object afterwards. The
        /// constructor's side effects, such as starting the split timer and subscribing to
        /// OnRecallSplit, therefore run on that first read. Because the constructor is public,
        /// other instances can still exist alongside this one.
        /// </summary>
        public static InstitutionParentSplitInstructionViewModel GetInstance
        {

            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new InstitutionParentSplitInstructionViewModel();
                }
                return _getinstance;
            }

        }


        /// <summary>
        /// Plain public fields with no change notification; bindings to them will not refresh when
        /// they change.
        /// </summary>
        public string Path2 = String.Empty;
        public string folderpath2 = String.Empty;
        public string SeqNo = String.Empty;
        /// <summary>
        /// Holds items as object, so readers must cast each entry back to its real type.
        /// </summary>
        public List<object> BatchOrderQueue = new List<object>();
        public bool ShowAllocationFileMessage = false;
        /// <summary>
        /// Written by both selection setters, so it holds the row index from whichever grid, parent
        /// or split, was selected most recently.
        /// </summary>
        public int dgIndex = 0;
        /// <summary>
        /// Backing fields for commands that the matching properties create on first read.
        /// </summary>
        private RelayCommand _openColProfileCommand;
        private RelayCommand _addMenuColProfileCommand;
        private ObservableCollection<string> _AddSubMenuProfile;
        private RelayCommand _OnClickOfSaveColProfile;
        private RelayCommand _OnClickOfProfile;
        private RelayCommand _AddMenuColProfileHighLow;
        private RelayCommand _openColProfileCommandHighLow;
        private RelayCommand _OnClickOfSaveColProfileHighLow;
        private RelayCommand _OnClickOfProfileHighLow;

        /// <summary>
        /// Backing fields for the bound grid collections, the current selections, the member detail
        /// strings and the display totals.
        /// </summary>
        private ObservableCollection<ParentInstructionModel> parentInstructionList;
        private ParentInstructionModel _selectedParentInstruction;
        private ObservableCollection<MainInstructionModel> splitInstructionList;
        private string _memberAccountName;
        private string _memberScripId;
        private string _memberDealerName;
        private string _memberBuysell;
        private MainInstructionModel _selectedSplitInstruction;
        private string replyMessage;
        private bool _isParentDeleteRequestSubmited;
        private ObservableCollection<int> _splitListForFileWriteSFTP;
        private string _splitLTPNSE;
        private string _splitLTPBSE;
        private string _splitVWAPBSE;
        private string _splitVWAPNSE;
        private string _splitMKTVOLBSE;
        private string _splitMKTVOLNSE;
        private ObservableCollection<int> _memberListForFileWriteSFTP;
        private bool _isParentBatchHeaderWritten;
        private string _totalValueTextBox;
        private string _totalParentValueTextBox;
        private string _allocatedValueTextBox;
        private string _remainingValueTextBox;
        private RelayCommand _buttonSplitBulk;
        private RelayCommand _selectionChangedParentInstructions;
        private RelayCommand _allocationReportForParentBatch;
        private RelayCommand _executionReportForParentBatch;
        private RelayCommand _sFTPCommand;
        private RelayCommand _allocation;
        private RelayCommand _myLocationChanged;
        private RelayCommand _ExportExcelParent;
        private RelayCommand _ExportExcelSplit;
        private RelayCommand _QuickSplit;
        private int _instCount;
        private string _Title;
        private RelayCommand _closeWindowOnEscCommand;
        private RelayCommand _recallCommand;
        private RelayCommand _addCommand;
        private RelayCommand _parentInfoCommand;
        private RelayCommand _splitInfoCommand;
        private RelayCommand _splitParentInstructionCommand;
        private RelayCommand _quickSplitParentInstructionCommand;
        private RelayCommand _modifyParentInstructionCommand;
        private RelayCommand _clearFilterCommand;
        private RelayCommand _deleteParentInstructionCommand;
        private RelayCommand _modifySplitInstructionCommand;
        private RelayCommand _deleteSplitInstructionCommand;
        private RelayCommand _cloneParent;

        /// <summary>
        /// Static, so every instance's constructor adds its own AutoRecallSplitInstruction handler.
        /// One invocation from the timer therefore calls the handler of each subscribed instance.
        /// </summary>
        public static System.Action<MainInstructionModel> OnRecallSplit;


        /// <summary>
        /// Created on first read and cached, so every later read, and every control bound to it,
        /// gets the same command object.
        /// </summary>
        public RelayCommand Open_Col_Profile
        {
            get
            {
                if (_openColProfileCommand == null)
                    _openColProfileCommand = new RelayCommand(new Action<object>(Open_Col_Profile_CanExecute));
                return _openColProfileCommand;
            }
        }
        public RelayCommand AddMenuColProfile
        {
            get
            {
                if (_addMenuColProfileCommand == null)
                    _addMenuColProfileCommand = new RelayCommand(new Action<object>(AddMenuColProfile_CanExecute));
                return _addMenuColProfileCommand;
            }
        }

        /// <summary>
        /// Module key used when looking up the user's default column profile for the parent grid.
        /// </summary>
        private const string MODULENAME_PARENT = "Parent Instruction View";
        public System.Collections.ObjectModel.ObservableCollection<String> AddSubMenuProfile
        {
            get
            {
                return this._AddSubMenuProfile;
            }
            set
            {
                this._AddSubMenuProfile = value;
                NotifyPropertyChanged(nameof(AddSubMenuProfile));
            }
        }
        /// <summary>
        /// Static data access objects and selected profile name, shared by all instances for the
        /// parent grid's column profiles.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;
        public static DataAccessLayer oDataAccessLayer;
        public static string SelectedProfilename = null;
        public RelayCommand OnClickOfSaveColProfile
        {
            get
            {
                if (_OnClickOfSaveColProfile == null)
                    _OnClickOfSaveColProfile = new RelayCommand(new Action<object>(OnClickOfSaveColProfile_CanExecute));
                return _OnClickOfSaveColProfile;
            }
        }

        public RelayCommand OnClickOfProfile
        {
            get
            {
                if (_OnClickOfProfile == null)
                    _OnClickOfProfile = new RelayCommand(new Action<object>(OnClickOfProfile_CanExecute));
                return _OnClickOfProfile;
            }
        }
        /// <summary>
        /// Static hook used to reload column profiling; it is null until something assigns it.
        /// </summary>
        public static System.Action LoadColumnProfiling;

        /// <summary>
        /// Second set of column-profile commands with their own handlers, mirroring the first set
        /// for a separate grid layout.
        /// </summary>
        public RelayCommand AddMenuColProfileHighLow
        {
            get
            {
                if (_AddMenuColProfileHighLow == null)
                    _AddMenuColProfileHighLow = new RelayCommand(new Action<object>(AddMenuColProfileHighLow_CanExecute));
                return _AddMenuColProfileHighLow;
            }
        }
        public RelayCommand Open_Col_Profile_HighLow
        {
            get
            {
                if (_openColProfileCommandHighLow == null)
                    _openColProfileCommandHighLow = new RelayCommand(new Action<object>(Open_Col_Profile_CanExecuteHighLow));
                return _openColProfileCommandHighLow;
            }
        }

        public RelayCommand OnClickOfSaveColProfile_HighLow
        {
            get
            {
                if (_OnClickOfSaveColProfileHighLow == null)
                    _OnClickOfSaveColProfileHighLow = new RelayCommand(new Action<object>(OnClickOfSaveColProfileHighLow_CanExecute));
                return _OnClickOfSaveColProfileHighLow;
            }
        }

        public RelayCommand OnClickOfProfile_HighLow
        {
            get
            {
                if (_OnClickOfProfileHighLow == null)
                    _OnClickOfProfileHighLow = new RelayCommand(new Action<object>(OnClickOfProfile_CanExecuteHighLow));
                return _OnClickOfProfileHighLow;
            }
        }
        /// <summary>
        /// Static fields for the second profile set; they are kept apart from the first set so the
        /// two layouts can be loaded and saved on their own.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1HL;
        public static DataAccessLayer oDataAccessLayerHL;
        public static string SelectedProfilenameHL = null;
        public static System.Action LoadColumnProfilingHL;
        public ObservableCollection<ParentInstructionModel> ParentInstructionList
        {
            get
            {
                return parentInstructionList;
            }
            set
            {
                parentInstructionList = value;
                NotifyPropertyChanged(nameof(ParentInstructionList));
            }
        }

        /// <summary>
        /// Selecting a parent row stores it and records its grid position and scrip code before the
        /// selection handler runs.
        /// </summary>
        public ParentInstructionModel SelectedParentInstruction
        {
            get
            {
                return _selectedParentInstruction;
            }
            set
            {
                _selectedParentInstruction = value;
                // The view can be absent, for example before the window is assigned, so grid
                // access is skipped unless both the selection and the view exist.
                if (SelectedParentInstruction != null && institutionParentSplitInstructionView != null)
                {
                    dgIndex = institutionParentSplitInstructionView.ParentInstructionGrid.SelectedIndex;
                    // Kept in step with dgIndex so the parent grid's position is still known after
                    // a split row is selected and overwrites dgIndex.
                    dgIndexForDataGridParentInstruction = dgIndex;

                    // Publishes the selected scrip as the global selected code, so other windows
                    // that read UtilityOrderDetails see the scrip chosen here.
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = Convert.ToInt64(SelectedParentInstruction.ScripCode);
                }
                NotifyPropertyChanged(nameof(SelectedParentInstruction));
                // Runs on every assignment, including null, so OnParentSelectionChange must cope
                // with a cleared selection.
                OnParentSelectionChange();
            }
        }

        public ObservableCollection<MainInstructionModel> SplitInstructionList
        {
            get
            {
                return splitInstructionList;
            }
            set
            {
                splitInstructionList = value;
                NotifyPropertyChanged(nameof(SplitInstructionList));
            }
        }

        public String MemberAccountName
        {
            get
            {
                return _memberAccountName;
            }
            set
            {
                _memberAccountName = value;
                NotifyPropertyChanged(nameof(MemberAccountName));
            }
        }

        public String MemberScripId
        {
            get
            {
                return _memberScripId;
            }
            set
            {
                _memberScripId = value;
                NotifyPropertyChanged(nameof(MemberScripId));
            }
        }

        public String MemberDealerName
        {
            get
            {
                return _memberDealerName;
            }
            set
            {
                _memberDealerName = value;
                NotifyPropertyChanged(nameof(MemberDealerName));
            }
        }

        public string MemberBuysell
        {
            get
            {
                return _memberBuysell;
            }
            set
            {
                _memberBuysell = value;
                NotifyPropertyChanged(nameof(MemberBuysell));
            }
        }


        /// <summary>
        /// Mirrors the parent selection, recording the split grid's index and then calling the
        /// split selection handler.
        /// </summary>
        public MainInstructionModel SelectedSplitInstruction
        {
            get
            {
                return _selectedSplitInstruction;
            }
            set
            {
                _selectedSplitInstruction = value;
                if (SelectedSplitInstruction != null && institutionParentSplitInstructionView != null)
                {
                    dgIndex = institutionParentSplitInstructionView.SplitInstructionGrid.SelectedIndex;
                    // Saves the split grid's index separately, because dgIndex is shared with the
                    // parent grid.
                    dgIndexForDataGridSplitInstruction = dgIndex;
                }
                NotifyPropertyChanged(nameof(SelectedSplitInstruction));
                // Called for null as well, so the split handler also sees a cleared selection.
                OnSplitSelectionChange();
            }
        }

        /// <summary>
        /// These private strings start as empty strings rather than null.
        /// </summary>
        string _accountName = string.Empty;

        string sectang = string.Empty;
        string hedgeportfolio = string.Empty;
        string PMSSchemeName = string.Empty;

        /// <summary>
        /// Both lists start empty rather than null; assigning through the setter replaces the list,
        /// and assigning null stores null.
        /// </summary>
        private List<ParentInstructionModel> _selectedParentInstructionList = new List<ParentInstructionModel>();
        private List<MainInstructionModel> _selectedSplitInstructionList = new List<MainInstructionModel>();

        public List<ParentInstructionModel> SelectedParentInstructionList
        {
            get
            {
                return _selectedParentInstructionList;
            }
            set
            {
                _selectedParentInstructionList = value;
                NotifyPropertyChanged(nameof(SelectedParentInstructionList));
            }
        }

        public List<MainInstructionModel> SelectedSplitInstructionList
        {
            get
            {
                return _selectedSplitInstructionList;
            }
            set
            {
                _selectedSplitInstructionList = value;
                NotifyPropertyChanged(nameof(SelectedSplitInstructionList));
            }
        }

        public string ReplyMessage
        {
            get
            {
                return replyMessage;
            }
            set
            {
                replyMessage = value;
                NotifyPropertyChanged(nameof(ReplyMessage));
            }
        }

        /// <summary>
        /// Set by the constructor from the manual add, update and delete permission for parent
        /// instructions.
        /// </summary>
        public bool IsParentDeleteRequestSubmited
        {
            get
            {
                return _isParentDeleteRequestSubmited;
            }
            set
            {
                _isParentDeleteRequestSubmited = value;
                NotifyPropertyChanged(nameof(IsParentDeleteRequestSubmited));
            }
        }
        /// <summary>
        /// Stream and file handles held at instance level; they stay null until code elsewhere in
        /// the class opens them.
        /// </summary>
        private StreamWriter oStreamWriter = null;
        private FileStream oFileStream = null;
        private StreamWriter oStreamWriter1 = null;
        private FileStream oFileStream1 = null;
        /// <summary>
        /// Public SQLite readers, with a separate pair for the second column profile set.
        /// </summary>
        public SQLiteDataReader oSQLiteDataReader = null;
        public SQLiteDataReader obSQLiteDataReader = null;
        public string ProfileNm = string.Empty;
        public SQLiteDataReader oSQLiteDataReaderHL = null;
        public SQLiteDataReader obSQLiteDataReaderHL = null;
        public string ProfileNmHL = string.Empty;
        /// <summary>
        /// Collection view source held for the grid; it is null until assigned.
        /// </summary>
        public System.Windows.Data.CollectionViewSource viewSource = null;
        /// <summary>
        /// Module key for the split grid's column profile lookups.
        /// </summary>
        private const string MODULENAME_SPLIT = "Split Instruction View";
        ObservableCollection<string> _AddMenuColProfile;
        private List<BrokerEmpanelmentModel> _brokerEmpanelmentList;
        private ParentInstructionModel _parentInstructionModel;
        /// <summary>
        /// Starts null; any code that uses it must assign it first.
        /// </summary>
        private INSTAuthenticationProcessor _instAuthenticationProcessor = null;
        /// <summary>
        /// Both first-load flags start true, so code elsewhere can tell the first grid load apart
        /// from later reloads.
        /// </summary>
        private bool _isFirstParentLoad = true;
        private bool _isFirstSplitLoad = true;
        /// <summary>
        /// Static, so this visibility value is shared by all instances, and changes go out through
        /// NotifyStaticPropertyChanged instead of the per-instance event.
        /// </summary>
        public static string ButtonSplitInParentInstructionVisibility
        {
            get
            {
                return _buttonSplitInParentInstructionVisibility;
            }
            set
            {
                _buttonSplitInParentInstructionVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonSplitInParentInstructionVisibility));
            }
        }
        public static string ButtonSFTPInParentInstructionVisibility
        {
            get
            {
                return _buttonSFTPInParentInstructionVisibility;
            }
            set
            {
                _buttonSFTPInParentInstructionVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonSFTPInParentInstructionVisibility));
            }
        }
        public static string ButtonCloneVisibility
        {
            get
            {
                return _buttonCloneVisibility;
            }
            set
            {
                _buttonCloneVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonCloneVisibility));
            }
        }
        /// <summary>
        /// Set in the constructor from the parent instruction manual add, update and delete
        /// permission.
        /// </summary>
        public static bool ParentInstructionVisibility
        {
            get
            {
                return _parentInstructionVisibility;
            }
            set
            {
                _parentInstructionVisibility = value;
                NotifyStaticPropertyChanged(nameof(ParentInstructionVisibility));
            }
        }
        public static string ButtonParentInstructionVisibility
        {
            get
            {
                return _buttonParentInstructionVisibility;
            }
            set
            {
                _buttonParentInstructionVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonParentInstructionVisibility));
            }
        }
        public static string ButtonSplitInstructionVisibility
        {
            get
            {
                return _buttonSplitInstructionVisibility;
            }
            set
            {
                _buttonSplitInstructionVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonSplitInstructionVisibility));
            }
        }
        /// <summary>
        /// Bool visibility flags, unlike the string ones above, and also static.
        /// </summary>
        public static bool ButtonParentVisibility
        {
            get
            {
                return _buttonParentVisibility;
            }
            set
            {
                _buttonParentVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonParentVisibility));
            }
        }
        public static bool ParentUploadVisibility
        {
            get
            {
                return _parentUploadVisibility;
            }
            set
            {
                _parentUploadVisibility = value;
                NotifyStaticPropertyChanged(nameof(ParentUploadVisibility));
            }
        }
        /// <summary>
        /// Set by the constructor from the split instruction manual permission, together with
        /// ButtonSplitVisibility and ButtonBulkChangeVisibility.
        /// </summary>
        public static bool SplitVisibility
        {
            get
            {
                return _splitVisibility;
            }
            set
            {
                _splitVisibility = value;
                NotifyStaticPropertyChanged(nameof(SplitVisibility));
            }
        }
        public static bool ButtonAllocationVisibility
        {
            get
            {
                return _buttonAllocationVisibility;
            }
            set
            {
                _buttonAllocationVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonAllocationVisibility));
            }
        }
        public static bool ButtonSplitVisibility
        {
            get
            {
                return _buttonSplitVisibility;
            }
            set
            {
                _buttonSplitVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonSplitVisibility));
            }
        }
        public static bool ButtonBulkChangeVisibility
        {
            get
            {
                return _buttonBulkChangeVisibility;
            }
            set
            {
                _buttonBulkChangeVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonBulkChangeVisibility));
            }
        }
        public static bool ButtonRecallVisibility
        {
            get
            {
                return _buttonRecallVisibility;
            }
            set
            {
                _buttonRecallVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonRecallVisibility));
            }
        }
        public static bool ButtonDeleteVisibility
        {
            get
            {
                return _buttonDeleteVisibility;
            }
            set
            {
                _buttonDeleteVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonDeleteVisibility));
            }
        }
        /// <summary>
        /// These visibility strings are per instance and raise the ordinary change notification,
        /// unlike the static flags.
        /// </summary>
        public string BuySellVisibility
        {
            get
            {
                return _buySellVisibility;
            }
            set
            {
                _buySellVisibility = value;
                NotifyPropertyChanged(nameof(BuySellVisibility));
            }
        }
        public string DealerNameVisibility
        {
            get
            {
                return _dealerNameVisibility;
            }
            set
            {
                _dealerNameVisibility = value;
                NotifyPropertyChanged(nameof(DealerNameVisibility));
            }
        }
        public string SearchButtonVisibility
        {
            get
            {
                return _searchButtonVisibility;
            }
            set
            {
                _searchButtonVisibility = value;
                NotifyPropertyChanged(nameof(SearchButtonVisibility));
            }
        }
        public string ScripIDVisibility
        {
            get
            {
                return _scripIDVisibility;
            }
            set
            {
                _scripIDVisibility = value;
                NotifyPropertyChanged(nameof(ScripIDVisibility));
            }
        }
        public string AccountVisibility
        {
            get
            {
                return _accountVisibility;
            }
            set
            {
                _accountVisibility = value;
                NotifyPropertyChanged(nameof(AccountVisibility));
            }
        }
        public string ParentIDVisibility
        {
            get
            {
                return _parentIDVisibility;
            }
            set
            {
                _parentIDVisibility = value;
                NotifyPropertyChanged(nameof(ParentIDVisibility));
            }
        }
        /// <summary>
        /// Static string visibility for the modify button, with a separate static bool
        /// ButtonModifyValue beside it.
        /// </summary>
        public static string ButtonModifyVisibility
        {
            get
            {
                return _buttonModifyVisibility;
            }
            set
            {
                _buttonModifyVisibility = value;
                NotifyStaticPropertyChanged(nameof(ButtonModifyVisibility));
            }
        }
        public static bool ButtonModifyValue
        {
            get
            {
                return _buttonModifyValue;
            }
            set
            {
                _buttonModifyValue = value;
                NotifyStaticPropertyChanged(nameof(ButtonModifyValue));
            }
        }
        /// <summary>
        /// Static backing fields: the string ones start null and the bool ones start false until
        /// the constructor or other code sets them.
        /// </summary>
        private static string _buttonSplitInParentInstructionVisibility;
        private static string _buttonCloneVisibility;
        private static string _buttonParentInstructionVisibility;
        private static string _buttonSplitInstructionVisibility;
        private static bool _buttonParentVisibility = false;
        private static bool _buttonAllocationVisibility = false;
        private static bool _buttonRecallVisibility = false;
        private static bool _buttonDeleteVisibility = false;
        private static string _buttonModifyVisibility;
        private static bool _buttonModifyValue = false;
        private string _buySellVisibility;
        private string _dealerNameVisibility;
        private string _searchButtonVisibility;
        private string _scripIDVisibility;
        private string _accountVisibility;
        private string _parentIDVisibility;
        /// <summary>
        /// Integer lists for the split and member rows to be written out; they start null until
        /// assigned.
        /// </summary>
        public ObservableCollection<int> SplitListForFileWriteSFTP
        {
            get
            {
                return _splitListForFileWriteSFTP;
            }
            set
            {
                _splitListForFileWriteSFTP = value;
                NotifyPropertyChanged(nameof(SplitListForFileWriteSFTP));
            }
        }
        
        /// <summary>
        /// Last traded price, VWAP and market volume are kept per exchange as strings, so callers
        /// format the figures before assigning them.
        /// </summary>
        public string SplitLTPNSE
        {
            get
            {
                return _splitLTPNSE;
            }
            set
            {
                _splitLTPNSE = value;
                NotifyPropertyChanged(nameof(SplitLTPNSE));
            }
        }
        public string SplitLTPBSE
        {
            get
            {
                return _splitLTPBSE;
            }
            set
            {
                _splitLTPBSE = value;
                NotifyPropertyChanged(nameof(SplitLTPBSE));
            }
        }
        public string SplitVWAPBSE
        {
            get
            {
                return _splitVWAPBSE;
            }
            set
            {
                _splitVWAPBSE = value;
                NotifyPropertyChanged(nameof(SplitVWAPBSE));
            }
        }
        public string SplitVWAPNSE
        {
            get
            {
                return _splitVWAPNSE;
            }
            set
            {
                _splitVWAPNSE = value;
                NotifyPropertyChanged(nameof(SplitVWAPNSE));
            }
        }
        public string SplitMKTVOLBSE
        {
            get
            {
                return _splitMKTVOLBSE;
            }
            set
            {
                _splitMKTVOLBSE = value;
                NotifyPropertyChanged(nameof(SplitMKTVOLBSE));
            }
        }
        public string SplitMKTVOLNSE
        {
            get
            {
                return _splitMKTVOLNSE;
            }
            set
            {
                _splitMKTVOLNSE = value;
                NotifyPropertyChanged(nameof(SplitMKTVOLNSE));
            }
        }
        /// <summary>
        /// Each assignment reruns FilterChange after the notification, so code that changes a
        /// filter value, for example when clearing it, also refilters the grid.
        /// </summary>
        public string FilterTxtDealer
        {
            get
            {
                return _filterdealer;
            }
            set
            {
                _filterdealer = value;
                NotifyPropertyChanged(nameof(FilterTxtDealer));
                FilterChange();
            }
        }

        /// <summary>
        /// Same pattern as the dealer filter: assigning the scrip text reruns FilterChange.
        /// </summary>
        public string ScripTextbox
        {
            get
            {
                return _textboxscrip;
            }
            set
            {
                _textboxscrip = value;
                NotifyPropertyChanged(nameof(ScripTextbox));
                FilterChange();
            }
        }

        /// <summary>
        /// Assigning the buy or sell choice also reruns FilterChange.
        /// </summary>
        public string BuySell
        {
            get
            {
                return _selectedbuysell;
            }
            set
            {
                _selectedbuysell = value;
                NotifyPropertyChanged(nameof(BuySell));
                FilterChange();
            }
        }

        /// <summary>
        /// Assigning the account name filter also reruns FilterChange.
        /// </summary>
        public string AccountNameTextBox
        {
            get
            {
                return _accountNameTextBox;
            }
            set
            {
                _accountNameTextBox = value;
                NotifyPropertyChanged(nameof(AccountNameTextBox));
                FilterChange();
            }
        }
        public ObservableCollection<int> MemberListForFileWriteSFTP
        {
            get
            {
                return _memberListForFileWriteSFTP;
            }
            set
            {
                _memberListForFileWriteSFTP = value;
                NotifyPropertyChanged(nameof(MemberListForFileWriteSFTP));
            }
        }
        /// <summary>
        /// Flag with change notification, marking whether the header of the parent batch output has
        /// been written.
        /// </summary>
        public bool IsParentBatchHeaderWritten
        {
            get
            {
                return _isParentBatchHeaderWritten;
            }
            set
            {

                _isParentBatchHeaderWritten = value;
                NotifyPropertyChanged(nameof(IsParentBatchHeaderWritten));

            }
        }
        /// <summary>
        /// The totals are stored as display strings, so any arithmetic on them has to parse them
        /// first.
        /// </summary>
        public string TotalValueTextBox
        {
            get
            {
                return _totalValueTextBox;
            }
            set
            {
                _totalValueTextBox = value;
                NotifyPropertyChanged(nameof(TotalValueTextBox));

            }
        }
        public string TotalParentValueTextBox
        {
            get
            {
                return _totalParentValueTextBox;
            }
            set
            {
                _totalParentValueTextBox = value;
                NotifyPropertyChanged(nameof(TotalParentValueTextBox));

            }
        }
        public string AllocatedValueTextBox
        {
            get
            {
                return _allocatedValueTextBox;
            }
            set
            {
                _allocatedValueTextBox = value;
                NotifyPropertyChanged(nameof(AllocatedValueTextBox));

            }
        }
        public string RemainingValueTextBox
        {
            get
            {
                return _remainingValueTextBox;
            }
            set
            {
                _remainingValueTextBox = value;
                NotifyPropertyChanged(nameof(RemainingValueTextBox));

            }
        }
        /// <summary>
        /// Each command below is created on first read and kept, and each wraps a click handler
        /// defined elsewhere in the class.
        /// </summary>
        public RelayCommand ButtonSplitBulk
        {
            get
            {
                if (_buttonSplitBulk == null)
                    _buttonSplitBulk = new RelayCommand(new Action<object>(ButtonSplitBulk_Click));
                return _buttonSplitBulk;
            }
        }
        public RelayCommand SelectionChangedParentInstructions
        {
            get
            {
                if (_selectionChangedParentInstructions == null)
                    _selectionChangedParentInstructions = new RelayCommand(new Action<object>(SelectionChangedParentInstructions_Click));
                return _selectionChangedParentInstructions;
            }
        }
        public RelayCommand AllocationReportForParentBatch
        {
            get
            {
                if (_allocationReportForParentBatch == null)
                    _allocationReportForParentBatch = new RelayCommand(new Action<object>(AllocationReportForParentBatch_Click));
                return _allocationReportForParentBatch;
            }
        }
        public RelayCommand ExecutionReportForParentBatch
        {
            get
            {
                if (_executionReportForParentBatch == null)
                    _executionReportForParentBatch = new RelayCommand(new Action<object>(ExecutionReportForParentBatch_Click));
                return _executionReportForParentBatch;
            }
        }
        public RelayCommand SFTPCommand
        {
            get
            {
                if (_sFTPCommand == null)
                    _sFTPCommand = new RelayCommand(new Action<object>(SFTPCommand_Click));
                return _sFTPCommand;
            }
        }
        public RelayCommand Allocation
        {
            get
            {
                if (_allocation == null)
                    _allocation = new RelayCommand(new Action<object>(Allocation_Click));
                return _allocation;
            }
        }
        /// <summary>
        /// Unlike the others, this command is built from the method group directly, without
        /// wrapping it in an explicit Action.
        /// </summary>
        public RelayCommand myLocationChanged
        {
            get
            {
                if (_myLocationChanged == null)
                    _myLocationChanged = new RelayCommand(ColumnChange_CanExecute);
                return _myLocationChanged;
            }
        }
        public RelayCommand ExportExcelParent
        {
            get
            {
                if (_ExportExcelParent == null)
                    _ExportExcelParent = new RelayCommand(new Action<object>(ExportExcelParent_Click));
                return _ExportExcelParent;
            }
        }
        public RelayCommand ExportExcelSplit
        {
            get
            {
                if (_ExportExcelSplit == null)
                    _ExportExcelSplit = new RelayCommand(new Action<object>(ExportExcelSplit_Click));
                return _ExportExcelSplit;
            }
        }
        public RelayCommand QuickSplit
        {
            get
            {
                if (_QuickSplit == null)
                    _QuickSplit = new RelayCommand(new Action<object>(QuickSplit_Click));
                return _QuickSplit;
            }
        }
        /// <summary>
        /// Count with change notification, shown by the view.
        /// </summary>
        public int InstitutionInstructionCount
        {
            get
            {
                return _instCount;
            }
            set
            {
                _instCount = value;
                NotifyPropertyChanged(nameof(InstitutionInstructionCount));
            }
        }
        public string Title
        {
            get
            {
                return _Title;
            }
            set
            {
                _Title = value;
                NotifyPropertyChanged(nameof(Title));
            }
        }
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                if (_closeWindowOnEscCommand == null)
                    _closeWindowOnEscCommand = new RelayCommand(new Action<object>(CloseWindowOnEscCommand_Click));
                return _closeWindowOnEscCommand;
            }
        }
        public RelayCommand RecallCommand
        {
            get
            {
                if (_recallCommand == null)
                    _recallCommand = new RelayCommand(new Action<object>(RecallCommand_Click));
                return _recallCommand;
            }
        }
        public RelayCommand AddCommand
        {
            get
            {
                if (_addCommand == null)
                    _addCommand = new RelayCommand(new Action<object>(AddCommand_Click));
                return _addCommand;
            }
        }
        public RelayCommand ParentInfoCommand
        {
            get
            {
                if (_parentInfoCommand == null)
                    _parentInfoCommand = new RelayCommand(new Action<object>(ParentInfoCommand_Click));
                return _parentInfoCommand;
            }
        }
        public RelayCommand SplitInfoCommand
        {
            get
            {
                if (_splitInfoCommand == null)
                    _splitInfoCommand = new RelayCommand(new Action<object>(SplitInfoCommand_Click));
                return _splitInfoCommand;
            }
        }
        public RelayCommand SplitParentInstructionCommand
        {
            get
            {
                if (_splitParentInstructionCommand == null)
                    _splitParentInstructionCommand = new RelayCommand(new Action<object>(SplitParentInstructionCommand_Click));
                return _splitParentInstructionCommand;
            }
        }
        public RelayCommand QuickSplitParentInstructionCommand
        {
            get
            {
                if (_quickSplitParentInstructionCommand == null)
                    _quickSplitParentInstructionCommand = new RelayCommand(new Action<object>(QuickSplitParentInstructionCommand_Click));
                return _quickSplitParentInstructionCommand;
            }
        }
        public RelayCommand ModifyParentInstructionCommand
        {
            get
            {
                if (_modifyParentInstructionCommand == null)
                    _modifyParentInstructionCommand = new RelayCommand(new Action<object>(ModifyParentInstructionCommand_Click));
                return _modifyParentInstructionCommand;
            }
        }
        public RelayCommand ClearFilter
        {
            get
            {
                if (_clearFilterCommand == null)
                    _clearFilterCommand = new RelayCommand(new Action<object>(ClearFilterCommand_Click));
                return _clearFilterCommand;
            }
        }
        public RelayCommand DeleteParentInstructionCommand
        {
            get
            {
                if (_deleteParentInstructionCommand == null)
                    _deleteParentInstructionCommand = new RelayCommand(new Action<object>(DeleteParentInstructionCommand_Click));
                return _deleteParentInstructionCommand;
            }
        }
        public RelayCommand ModifySplitInstructionCommand
        {
            get
            {
                if (_modifySplitInstructionCommand == null)
                    _modifySplitInstructionCommand = new RelayCommand(new Action<object>(ModifySplitInstructionCommand_Click));
                return _modifySplitInstructionCommand;
            }
        }
        public RelayCommand DeleteSplitInstructionCommand
        {
            get
            {
                if (_deleteSplitInstructionCommand == null)
                    _deleteSplitInstructionCommand = new RelayCommand(new Action<object>(DeleteSplitInstructionCommand_Click));
                return _deleteSplitInstructionCommand;
            }
        }
        public RelayCommand CloneParent
        {
            get
            {
                if (_cloneParent == null)
                    _cloneParent = new RelayCommand(new Action<object>(CloneParent_Click));
                return _cloneParent;
            }
        }
        /// <summary>
        /// Filter backing fields start empty, not null, so FilterChange can compare them without
        /// null checks.
        /// </summary>
        private string _filterdealer = string.Empty;
        private string _textboxscrip = string.Empty;
        private string _selectedbuysell = string.Empty;
        private string _accountNameTextBox = string.Empty;

        /// <summary>
        /// Public flag that starts false; it is a plain field, so it raises no change notification.
        /// </summary>
        public bool RecallFlag = false;

        /// <summary>
        /// Runs CloseWindowOnEscCommand_Click first, then maps each MemoryManager permission flag
        /// onto the matching visibility properties. Last it starts the split timer and subscribes
        /// to OnRecallSplit.
        /// </summary>
        public InstitutionParentSplitInstructionViewModel()
        {
            CloseWindowOnEscCommand_Click();


            // Any flag value other than true leaves the related controls hidden or disabled; only
            // an exact true turns them on.
            if (CommonFrontEnd.SharedMemories.MemoryManager.ParentInstructionManualAddUpdateDeleteFlag != true)
            {
                IsParentDeleteRequestSubmited = false;
                ParentInstructionVisibility = false;
            }
            else
            {
                IsParentDeleteRequestSubmited = true;
                ParentInstructionVisibility = true;
            }
            if (CommonFrontEnd.SharedMemories.MemoryManager.SplitInstructionManualAddUpdateDeleteFlag != true)
            {
                ButtonSplitVisibility = false;
                SplitVisibility = false;
                // This also sets MainWindowVM's split flag, so the permission affects the main
                // window as well as this one.
                MainWindowVM.IsSplitInstructionEnabled = false;
                ButtonBulkChangeVisibility = false;
            }
            else
            {
                ButtonSplitVisibility = true;
                SplitVisibility = true;
                MainWindowVM.IsSplitInstructionEnabled = true;
                ButtonBulkChangeVisibility = true;
            }
            // Controls whether parent instruction file upload is offered.
            if (CommonFrontEnd.SharedMemories.MemoryManager.ParentInstructionFileUploadFlag != true)
            {
                ParentUploadVisibility = false;
            }
            else
            {
                ParentUploadVisibility = true;
            }
            // Controls whether the recall button is shown.
            if (CommonFrontEnd.SharedMemories.MemoryManager.InstructionRecallFlag != true)
            {
                ButtonRecallVisibility = false;
            }
            else
            {
                ButtonRecallVisibility = true;
            }

            // StartSplitInstTimer creates the timer only if none exists yet, so building another
            // instance does not add a second timer on the same field.
            StartSplitInstTimer();
            // Subscribing here means timer-driven recalls reach this instance through the static
            // delegate.
            OnRecallSplit += AutoRecallSplitInstruction;

        }

        /// <summary>
        /// Opens the parent grid's column profile, using the user's default profile if one exists
        /// and DefaultLayout otherwise.
        /// </summary>
        private void Open_Col_Profile_CanExecute(object e)
        {
            string ProfileNamecheck = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(MODULENAME_PARENT);
            // An empty result means no default profile is stored for this module, so the built-in
            // layout is used.
            if (ProfileNamecheck.Equals(string.Empty) || string.IsNullOrEmpty(ProfileNamecheck))
                this.Open_Col_Profile_CanExecute(DefaultLayout);
            else
                this.Open_Col_Profile_CanExecute(ProfileNamecheck);
        }
        /// <summary>
        /// Creates a repeating one-second timer only when none exists; later calls leave the
        /// running timer as it is.
        /// </summary>
        public void StartSplitInstTimer()
        {
            if (SplitInstTimer == null)
            {
                // System.Timers.Timer raises Elapsed on a thread-pool thread, which is why
                // SplitInstitution moves all window work onto a dispatcher.
                SplitInstTimer = new System.Timers.Timer(1000);
                // AutoReset true makes it fire every 1000 ms until stopped, not just once.
                SplitInstTimer.AutoReset = true;
                SplitInstTimer.Elapsed += SplitInstitution;
                SplitInstTimer.Enabled = true;
            }
        }

        /// <summary>
        /// Drains due entries from the temporary split queue. An entry is due once the time since
        /// its split's LastUpdated reaches the configured auto-recall delay. Entries that are due
        /// but not accepted are dropped and the loop goes on. An accepted one is recalled, a popup
        /// is shown or the split is queued for later, and the pass ends. The pass also ends at the
        /// first entry not yet due.
        /// </summary>
        private void SplitInstitution(object sender, System.Timers.ElapsedEventArgs e)
        {
            try
            {
                
                // Cheap check without the mutex, so that a tick with an empty queue does not block
                // on the mutex.
                if (MainWindowVM.GetInstance.TempSplitInstructionMemory.Count > 0)
                {
                    // The mutex is shared with MainWindowVM, so other code that takes it cannot
                    // change the queue while this pass reads and dequeues it.
                    MainWindowVM.SplitInstMutex.WaitOne();
                    try
                    {
                        // The count is checked again inside the lock, because the queue can change
                        // between the first check and getting the mutex.
                        while (MainWindowVM.GetInstance.TempSplitInstructionMemory.Count > 0)
                        {
                            // Peeks at the head key without removing it, so an entry that is not
                            // yet due stays queued for the next tick.
                            int value = MainWindowVM.GetInstance.TempSplitInstructionMemory.ElementAt(0);
                            TimeSpan TimeNow = new TimeSpan(Convert.ToInt32(CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Hour), Convert.ToInt32(CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Minute), Convert.ToInt32(CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Second));
                            int tempDelaytime = INSTAuthenticationProcessor.iNSTFilesettingsModel.AutoRecallTimer;
                            // A setting of zero is replaced with 99999 seconds, about 27.8 hours,
                            // so entries are only dropped or recalled after that long a wait.
                            if (tempDelaytime == 0)
                            {
                                tempDelaytime = 99999;
                            }

                            TimeSpan AutoRecallTimer = new TimeSpan(0, 0, tempDelaytime);
                            var todaydate = CustomDigitalWindowVM.GetInstance.CustomTodaysTime;
                            // The key indexes SplitInstructionMemory, and that split's LastUpdated
                            // text is parsed into a DateTime to measure its age.
                            var updatedtime = Convert.ToDateTime(MainWindowVM.GetInstance.SplitInstructionMemory[value].LastUpdated);
                            // Example: with a 30-second delay and LastUpdated at 10:00:00, a tick
                            // at 10:00:45 gives 45 seconds, which is at least 30, so the entry is
                            // handled; at 10:00:20 only 20 seconds have passed and the loop stops.
                            if ((todaydate - updatedtime) >= AutoRecallTimer)
                            {
                                // A due entry is removed whatever its status, so splits that are
                                // not accepted leave the queue without being recalled.
                                MainWindowVM.GetInstance.TempSplitInstructionMemory.Dequeue();
                                // Only splits whose status text contains "Accept" are recalled.
                                if (MainWindowVM.GetInstance.SplitInstructionMemory[value].InstructionStatus.ToString().Contains("Accept"))
                                {
                                    MainInstructionModel sB = MainWindowVM.GetInstance.SplitInstructionMemory[value];
                                    // Calls the static delegate, which runs
                                    // AutoRecallSplitInstruction for each subscribed instance.
                                    OnRecallSplit(sB);
                                    // The shared dialog flag allows one auto-recall popup at a
                                    // time; while one is showing, further recalled splits are
                                    // queued instead.
                                    if (CommonFunctions.SplitAutoRecallDialog == false)
                                    {
                                        // The popup work runs on a background task, so the timer
                                        // thread can go on to release the mutex without waiting
                                        // for the UI.
                                        Task.Factory.StartNew(() =>
                                        {
                                            MainInstructionModel splitInstruction = MainWindowVM.GetInstance.SplitInstructionMemory[value];
                                            // Checked again because the flag can change between
                                            // starting the task and the task running; if a popup
                                            // is already up, the split is queued.
                                            if (CommonFunctions.SplitAutoRecallDialog == false)
                                            {
                                                // The popup is a window, so it is created on the
                                                // application's UI thread.
                                                Application.Current.Dispatcher.Invoke(() =>
                                                {
                                                    PopUpFordeleteorrecall way = new PopUpFordeleteorrecall(splitInstruction, true);
                                                    // Showing is posted at Render priority on the main
                                                    // dispatcher without waiting, and the flag is set
                                                    // only once the popup is actually shown.
                                                    MainWindow.MainDispatcher.BeginInvoke(
                                                            System.Windows.Threading.DispatcherPriority.Render,
                                                            (Action)(() =>
                                                            {
                                                                way.Show();
                                                                way.Topmost = true;
                                                                // Marks a popup as open, so later recalls go to
                                                                // RecalledSplitInstructionMemory until the flag is
                                                                // cleared elsewhere.
                                                                CommonFunctions.SplitAutoRecallDialog = true;
                                                            }));
                                                });
                                            }
                                            else
                                            {
                                                // Keeps the recalled split for later handling while
                                                // a popup is already open.
                                                MainWindowVM.GetInstance.RecalledSplitInstructionMemory.Enqueue(splitInstruction);
                                            }
                                        });
                                    }
                                    // Only one accepted split is recalled per tick; any remaining
                                    // due entries wait for the next second.
                                    break;
                                }
                            }
                            else
                            {
                                // The head entry is not yet due, so this pass ends without looking
                                // at later entries, even ones that may already be due.
                                break;
                            }
                        }
                    }
                    finally
                    {
                        // Released in finally, on the same thread that took it, so an exception in
                        // the loop cannot leave the mutex held.
                        MainWindowVM.SplitInstMutex.ReleaseMutex();
                    }
                }
            }
            catch (Exception r)
            {
                // Exceptions are logged with this tag and then swallowed, so the timer keeps
                // firing on later ticks.
                CommonFrontEnd.Common.ExceptionUtility.LogError(r, -1, "InstitutionParentVM_SplitInstitution");
            }
        }
    }
}
