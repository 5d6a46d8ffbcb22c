/*
 * Backs a WPF screen that lists time-based order slices held in MainWindowVM's shared slicing
 * memory. It filters them by instruction type, slice identifier and status, and shows quantity and
 * count summaries for the chosen identifier. Picking an instruction type rebuilds the identifier
 * list and selects its first entry, and that selection reloads the grid; picking a status reloads
 * the grid too. Rows come from looking up each identifier's comma-separated order IDs in the
 * detail memory, and are then sorted by slice timer and filtered into the bound list. Every read
 * or write of the detail memory is bracketed by MainWindowVM.TimeBasedOrderSlicingDetailMutex, and
 * deletion marks entries in that shared memory, updates institution instruction quantities and
 * writes the changed entries to a file.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SettingsViewModel = MarketWatch.Shared.SessionData;
    /// <summary>
    /// One shared instance serves the screen. Its selection properties drive reloads from their
    /// setters, so assigning SelectedInstructionType, SelectedSliceIdentifier or
    /// SelectedTimeBasedStatus re-reads the shared memory as a side effect, even when the value
    /// assigned is the same as before.
    /// </summary>
    class OrderSliceTimeBasedExecutionVM : BaseViewModel
    {
        /// <summary>
        /// Public and settable, so the instance returned by GetInstance is whatever was last stored
        /// here.
        /// </summary>
        public static OrderSliceTimeBasedExecutionVM instance;
        public static OrderSliceTimeBasedExecutionVM GetInstance
        {
            get
            {
                // Lazy creation on first access. The constructor runs a full load: it builds the
                // lists, wires the slicing event and fills the grid and summary.
                if (instance == null)
                {
                    instance = new OrderSliceTimeBasedExecutionVM();
                }

                return instance;
            }
        }

        #region Constant
        /// <summary>
        /// These three strings are both the items of InstructionTypeList and the values compared in
        /// every branch on SelectedInstructionType, and ALL is also the first entry of
        /// SliceIdentifierList. Any change here must keep those comparisons in step.
        /// </summary>
        public const string ALL = "ALL";
        public const string NORMAL = "Normal";
        public const string INSTITUTION = "Institution";

        /// <summary>
        /// Button labels in which the underscore marks the WPF access key. The code compares
        /// SelectDeselectAllContent against the literal strings "_Select All" and "D_eselect All",
        /// so these values and those literals have to stay identical.
        /// </summary>
        public const string SELECT_ALL = "_Select All";
        public const string DESELECT_ALL = "D_eselect All";
        #endregion

        #region Fields

        /// <summary>
        /// The grid's SelectedIndex captured by the SelectedOrderSlice setter. It stays at 0 until
        /// that setter runs while OrderSliceTimeBasedExecutionWindow is set.
        /// </summary>
        public int SelectedRowIndex = 0;
        private List<string> _instructionTypeList;
        private string _selectedInstructionType;
        private ObservableCollection<string> _sliceIdentifierList;
        private string _selectedSliceIdentifier;
        private ObservableCollection<OrderModel> _timeBasedSlicedList;
        private OrderModel _selectedOrderSlice;
        private ObservableCollection<OrderModel> _selectedOrderSliceList;
        /// <summary>
        /// Working buffer that SetTimeBasedSlicesToDictionary appends to. Each reload clears it
        /// first; the grid is then filled from it after sorting and status filtering.
        /// </summary>
        private ObservableCollection<OrderModel> _timeBasedSlices = new ObservableCollection<OrderModel>();
        private string _errorMessage;

        /// <summary>
        /// The six quantity fields and the six slice-count fields below hold null when no summary
        /// has been computed. SummaryTimeRefresher and ClearSliceIDFields reset them to null, which
        /// leaves the bound cells blank.
        /// </summary>
        private int? _actualQauntity;
        private int? _pendingQauntity;
        private int? _successfulQauntity;
        private int? _timeEllapsedQauntity;
        private int? _failedQauntity;
        private int? _deletedQauntity;
        private int? _totalSlices;
        private int? _pendingToSubmitSlices;
        private int? _successfulSubmitedSlices;
        private int? _failedSlices;
        private int? _deletedSlices;
        private int? _timeEllapsedSlices;

        private string _selectDeselectAllContent;
        private string _summaryLastUpdated;

        /// <summary>
        /// Item source for the status selector, built from the TimeBasedStatus enum.
        /// </summary>
        private EnumListItemCollection<TimeBasedStatus> _timeBasedStatusList =
            new EnumListItemCollection<TimeBasedStatus>();
        /// <summary>
        /// Starting at ALL means the first load shows every status.
        /// </summary>
        private TimeBasedStatus _selectedTimeBasedStatus = TimeBasedStatus.ALL;

        /// <summary>
        /// Resolved while the view model is set up, or when first needed, and used for grid selection commands.
        /// </summary>
        private static OrderSliceTimeBasedExecution _timeBasedExecutionWindow = null;
        public static List<OrderModel> OrdersList = new List<OrderModel>();
        /// <summary>
        /// Used by the SelectedOrderSlice setter to read the grid index. In this class it is only
        /// assigned on the Esc-close path, whereas _timeBasedExecutionWindow is resolved during
        /// setup.
        /// </summary>
        public static OrderSliceTimeBasedExecution OrderSliceTimeBasedExecutionWindow = null;
        OrderRequestProcessor orderRequestProcessor = null;

        #endregion

        #region Properties

        public List<string> InstructionTypeList
        {
            get { return _instructionTypeList; }
            set
            {
                _instructionTypeList = value;
                NotifyPropertyChanged("InstructionTypeList");
            }
        }

        public string SelectedInstructionType
        {
            get { return _selectedInstructionType; }
            set
            {
                _selectedInstructionType = value;
                NotifyPropertyChanged("SelectedInstructionType");
                // The change handler runs after the notification. It rebuilds SliceIdentifierList
                // and then assigns SelectedSliceIdentifier, which reloads the grid in turn.
                SelectedInstructionTypeChanged();
            }
        }


        public ObservableCollection<string> SliceIdentifierList
        {
            get { return _sliceIdentifierList; }
            set
            {
                _sliceIdentifierList = value;
                NotifyPropertyChanged("SliceIdentifierList");
            }
        }


        public string SelectedSliceIdentifier
        {
            get { return _selectedSliceIdentifier; }
            set
            {
                _selectedSliceIdentifier = value;
                NotifyPropertyChanged("SelectedSliceIdentifier");
                // Reloads the grid for the new identifier. Setting the same value again still
                // reloads.
                SelectedOrderSliceIdentifierChanged();
            }
        }


        public ObservableCollection<OrderModel> TimeBasedSlicedList
        {
            get { return _timeBasedSlicedList; }
            set
            {
                _timeBasedSlicedList = value;
                NotifyPropertyChanged("TimeBasedSlicedList");
            }
        }


        /// <summary>
        /// Single current row of the grid; the multi-row selection is tracked separately in
        /// SelectedOrderSliceList.
        /// </summary>
        public OrderModel SelectedOrderSlice
        {
            get { return _selectedOrderSlice; }
            set
            {
                _selectedOrderSlice = value;
                // Records the row index only when a row is actually selected and the window
                // reference is known; clearing the selection leaves the last index in place.
                if (SelectedOrderSlice != null)
                {
                  if (OrderSliceTimeBasedExecutionWindow != null)
                    SelectedRowIndex = OrderSliceTimeBasedExecutionWindow.dgTimeBasedOrderExecution.SelectedIndex;
                }

                NotifyPropertyChanged("SelectedOrderSlice");
            }
        }

        /// <summary>
        /// Multi-row selection that delete, select-all and the selection message work on. Its count
        /// is compared with TimeBasedSlicedList to choose the select/deselect label.
        /// </summary>
        public ObservableCollection<OrderModel> SelectedOrderSliceList
        {
            get { return _selectedOrderSliceList; }
            set
            {
                _selectedOrderSliceList = value;
                NotifyPropertyChanged("SelectedOrderSliceList");
            }
        }

        public string ErrorMessage
        {
            get { return _errorMessage; }
            set
            {
                _errorMessage = value;
                NotifyPropertyChanged("ErrorMessage");
            }
        }

        /// <summary>
        /// Summed OriginalQty of the chosen identifier's entries, filled by
        /// SetTimeBasedSliceQuantitySummary. It stays null while the identifier is ALL.
        /// </summary>
        public int? ActualQauntity
        {
            get { return _actualQauntity; }
            set
            {
                _actualQauntity = value;
                NotifyPropertyChanged("ActualQauntity");
            }
        }

        public int? PendingQauntity
        {
            get { return _pendingQauntity; }
            set
            {
                _pendingQauntity = value;
                NotifyPropertyChanged("PendingQauntity");
            }
        }

        public int? SuccessfulQauntity
        {
            get { return _successfulQauntity; }
            set
            {
                _successfulQauntity = value;
                NotifyPropertyChanged("SuccessfulQauntity");
            }
        }

        public int? TimeEllapsedQauntity
        {
            get { return _timeEllapsedQauntity; }
            set
            {
                _timeEllapsedQauntity = value;
                NotifyPropertyChanged("TimeEllapsedQauntity");
            }
        }

        public int? FailedQauntity
        {
            get { return _failedQauntity; }
            set
            {
                _failedQauntity = value;
                NotifyPropertyChanged("FailedQauntity");
            }
        }

        public int? DeletedQauntity
        {
            get { return _deletedQauntity; }
            set
            {
                _deletedQauntity = value;
                NotifyPropertyChanged("DeletedQauntity");
            }
        }

        /// <summary>
        /// Number of detail entries in scope, filled by SetTimeBasedSliceSummaryListToView either
        /// for one identifier or for the whole instruction-type filter.
        /// </summary>
        public int? TotalSlices
        {
            get { return _totalSlices; }
            set
            {
                _totalSlices = value;
                NotifyPropertyChanged("TotalSlices");
            }
        }

        public int? PendingToSubmitSlices
        {
            get { return _pendingToSubmitSlices; }
            set
            {
                _pendingToSubmitSlices = value;
                NotifyPropertyChanged("PendingToSubmitSlices");
            }
        }

        public int? SuccessfulSubmitedSlices
        {
            get { return _successfulSubmitedSlices; }
            set
            {
                _successfulSubmitedSlices = value;
                NotifyPropertyChanged("SuccessfulSubmitedSlices");
            }
        }

        public int? FailedSlices
        {
            get { return _failedSlices; }
            set
            {
                _failedSlices = value;
                NotifyPropertyChanged("FailedSlices");
            }
        }

        public int? DeletedSlices
        {
            get { return _deletedSlices; }
            set
            {
                _deletedSlices = value;
                NotifyPropertyChanged("DeletedSlices");
            }
        }

        public int? TimeEllapsedSlices
        {
            get { return _timeEllapsedSlices; }
            set
            {
                _timeEllapsedSlices = value;
                NotifyPropertyChanged("TimeEllapsedSlices");
            }
        }


        public EnumListItemCollection<TimeBasedStatus> TimeBasedStatusList
        {
            get { return _timeBasedStatusList; }
        }

        public TimeBasedStatus SelectedTimeBasedStatus
        {
            get { return _selectedTimeBasedStatus; }
            set
            {
              _selectedTimeBasedStatus = value;
              NotifyPropertyChanged("SelectedTimeBasedStatus");
              // A status change rebuilds the grid from memory rather than filtering the rows
              // already shown.
              SelectedOrderSlicingTimeBasedStatusChanged();
            }
        }

        public string SelectDeselectAllContent
        {
            get { return _selectDeselectAllContent; }
            set
            {
                _selectDeselectAllContent = value;
                NotifyPropertyChanged("SelectDeselectAllContent");
            }
        }

        public string SummaryLastUpdated
        {
            get { return _summaryLastUpdated; }
            set
            {
                _summaryLastUpdated = value;
                NotifyPropertyChanged("SummaryLastUpdated");
            }
        }
        #endregion

        #region Commands
        /// <summary>
        /// Each command is built once on first read and cached. Every handler below ignores the
        /// command parameter.
        /// </summary>
        private RelayCommand _selectionChangedTimeBased;
        public RelayCommand SelectionChangedTimeBased
        {
            get
            {
                if (_selectionChangedTimeBased == null)
                    _selectionChangedTimeBased = new RelayCommand((p) => OnSelectionChangedTimeBased(p));
                return _selectionChangedTimeBased;
            }
        }

        private RelayCommand _closeWindowOnEscCommand;
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                if (_closeWindowOnEscCommand == null)
                    _closeWindowOnEscCommand = new RelayCommand((p) => OnCloseWindowOnEscCommand(p));
                return _closeWindowOnEscCommand;
            }
        }

        private RelayCommand _deleteCommand;
        public RelayCommand DeleteCommand
        {
            get
            {
                if (_deleteCommand == null)
                    _deleteCommand = new RelayCommand((p) => OnDeleteCommand(p));
                return _deleteCommand;
            }
        }

        private RelayCommand _refreshCommand;
        public RelayCommand RefreshCommand
        {
            get
            {
                if (_refreshCommand == null)
                    _refreshCommand = new RelayCommand((p) => OnRefreshCommand(p));
                return _refreshCommand;
            }
        }

        private RelayCommand _selectDeselectAllCommand;
        public RelayCommand SelectDeselectAllCommand
        {
            get
            {
                if (_selectDeselectAllCommand == null)
                    _selectDeselectAllCommand = new RelayCommand((p) => OnSelectDeselectAllCommand(p));
                return _selectDeselectAllCommand;
            }
        }

        private RelayCommand _refreshSummaryCommand;
        public RelayCommand RefreshSummaryCommand
        {
            get
            {
                if (_refreshSummaryCommand == null)
                    _refreshSummaryCommand = new RelayCommand((p) => OnRefreshSummaryCommand(p));
                return _refreshSummaryCommand;
            }
        }


        #endregion

        #region MemberFunction

        /// <summary>
        /// InitializeVariables already loads the grid through the selection cascade;
        /// OnRefreshCommand then reloads it once more with the final selections.
        /// </summary>
        public OrderSliceTimeBasedExecutionVM()
        {
            InitializeVariables();
            OnRefreshCommand(null);
        }

        private void InitializeVariables()
        {
            // Same text as SELECT_ALL, so the label starts in the select state.
            SelectDeselectAllContent = "_Select All";
            // The collections are created before SelectedInstructionType is assigned below.
            // GetSliceIdentifierList and SelectedOrderSliceIdentifierChanged both skip their work
            // when their target list is null, so assigning the selection first would leave the
            // grid empty.
            InstructionTypeList = new List<string>();
            GetInstructionTypeList();
            SliceIdentifierList = new ObservableCollection<string>();
            TimeBasedSlicedList = new ObservableCollection<OrderModel>();
            SelectedOrderSliceList = new ObservableCollection<OrderModel>();
            // Whenever the slicing screen raises this event, the grid reloads; see the handler for
            // the follow-up it asks of that screen.
            OrderSlicingViewModel.TimeBasedSliceListAction +=
                SetTimeBasedSlicesToDictionary_TimeBasedSliceListAction;
            // Starts the cascade. With the institution menu visible the first type is ALL,
            // otherwise INSTITUTION; the identifier list then selects its own first entry, which
            // is always ALL.
            SelectedInstructionType = InstructionTypeList.FirstOrDefault();
            // Looks up an already open window of this type. If none is open yet, the grid key
            // events are not wired here, and select-all resolves the window later.
            _timeBasedExecutionWindow =
              Application.Current.Windows.OfType<OrderSliceTimeBasedExecution>().FirstOrDefault();

            if (_timeBasedExecutionWindow != null)
            {
                CommonFunctions.SubscribeDatagridKeyEvents(_timeBasedExecutionWindow.dgTimeBasedOrderExecution,
                  _timeBasedExecutionWindow.dgTimeBasedOrderSliceExecutionSummary, _timeBasedExecutionWindow.dgSymbol, null, null, null);
            }

            // Runs after the cascade, so SelectedSliceIdentifier is already ALL and only the
            // counts over the whole instruction-type scope are computed.
            SummaryTimeRefresher();
        }
        private void GetInstructionTypeList()
        {
            // With the institution menu visible the list is ALL, NORMAL, INSTITUTION; otherwise it
            // holds INSTITUTION alone.
            if (SettingsViewModel.GETInstance.IsInstMenuVisisble)
            {
                InstructionTypeList.Add(ALL);
                InstructionTypeList.Add(NORMAL);
            }

            InstructionTypeList.Add(INSTITUTION);
        }
        /// <summary>
        /// Any type change drops the status message, resets the select label and reselects ALL as
        /// the identifier, which triggers a grid reload.
        /// </summary>
        public void SelectedInstructionTypeChanged()
        {
            ErrorMessage = string.Empty;
            SelectDeselectAllContent = "_Select All";
            GetSliceIdentifierList();
            // After GetSliceIdentifierList runs with a type set, the list holds at least ALL, so
            // this branch normally selects ALL.
            if (SliceIdentifierList != null && SliceIdentifierList.Any())
            {
                SelectedSliceIdentifier = SliceIdentifierList.FirstOrDefault();
            }
        }

        public void GetSliceIdentifierList()
        {
            // Without a type or a list the old identifiers are left as they are.
            if (SelectedInstructionType != null && SliceIdentifierList != null)
            {
                SliceIdentifierList.Clear();
                // ALL always comes first, ahead of the numeric identifiers, which keeps the
                // enumeration order of the slicing-ID memory keys.
                SliceIdentifierList.Add(ALL);
                // ALL lists every key. INSTITUTION and NORMAL split the keys at 130000 with strict
                // comparisons: below it for INSTITUTION, above it for NORMAL. The same split is
                // repeated in the reload and summary methods, so it has to be changed in all of
                // them together.
                if (SelectedInstructionType == ALL)
                {
                    foreach (int sliceID in MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys)
                    {
                        SliceIdentifierList.Add(sliceID.ToString());
                    }
                }
                else if (SelectedInstructionType == INSTITUTION)
                {
                    foreach (int sliceID in MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys)
                    {
                        if (sliceID < 130000)
                        {
                            SliceIdentifierList.Add(sliceID.ToString());
                        }
                    }
                }
                else if (SelectedInstructionType == NORMAL)
                {
                    foreach (int sliceID in MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys)
                    {
                        if (sliceID > 130000)
                        {
                            SliceIdentifierList.Add(sliceID.ToString());
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Rebuilds the grid for the chosen identifier. It mirrors OnRefreshCommand, except that it
        /// returns early when there is no identifier or list, and it also filters rows by
        /// TimeBasedSliceID for a single identifier.
        /// </summary>
        private void SelectedOrderSliceIdentifierChanged()
        {
            ErrorMessage = string.Empty;
            if (SelectedSliceIdentifier != null && TimeBasedSlicedList != null)
            {
                SelectDeselectAllContent = "_Select All";
                // Both the buffer and the bound list are emptied before refilling, so rows from
                // the previous identifier never mix in.
                _timeBasedSlices.Clear();
                TimeBasedSlicedList.Clear();

                // get time based slice data from memory
                if (SelectedSliceIdentifier == ALL)
                {
                    // get list of all order time-based sliceIDs
                    List<int> idsList = new List<int>();
                    // A type outside the three constants leaves idsList empty, so ALL then shows
                    // no rows.
                    if (SelectedInstructionType == ALL)
                        idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys.ToList();
                    else if (SelectedInstructionType == INSTITUTION)
                        idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys
                          .Where(x => x < 130000).ToList();
                    else if (SelectedInstructionType == NORMAL)
                        idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys
                          .Where(x => x > 130000).ToList();

                    // iterate each sliceID
                    foreach (int sliceID in idsList)
                    {
                        SetTimeBasedSlicesToDictionary(sliceID);
                    }

                }
                else
                {
                    // Identifiers other than ALL come from int.ToString, so the conversion back to
                    // an int holds for entries of SliceIdentifierList.
                    SetTimeBasedSlicesToDictionary(Convert.ToInt32(SelectedSliceIdentifier));
                }

                if (_timeBasedSlices != null && _timeBasedSlices.Any())
                {
                    TimeBasedSlicedList.Clear();
                    List<OrderModel> filteredList = new List<OrderModel>();
                    if (SelectedSliceIdentifier == ALL)
                    {
                        filteredList = _timeBasedSlices.ToList();
                    }
                    else
                    {
                        // Keeps only rows whose own TimeBasedSliceID matches the chosen
                        // identifier, comparing them as text.
                        filteredList =
                          _timeBasedSlices.Where(k => k.TimeBasedSliceID.ToString() == SelectedSliceIdentifier).ToList();
                    }

                    // add sorted time based slices into model list
                    foreach (var order in filteredList.OrderBy(x => x.SliceTimer))
                    {
                        // Rows arrive in ascending SliceTimer order. ALL keeps every row, each of
                        // the five listed statuses keeps exact matches, and any other status value
                        // adds no rows.
                        if (SelectedTimeBasedStatus == TimeBasedStatus.ALL)
                        {
                            // add order into model lst
                            TimeBasedSlicedList.Add(order);
                        }
                        else if ((SelectedTimeBasedStatus == TimeBasedStatus.DE)
                                 || (SelectedTimeBasedStatus == TimeBasedStatus.PS)
                                 || (SelectedTimeBasedStatus == TimeBasedStatus.SF)
                                 || (SelectedTimeBasedStatus == TimeBasedStatus.SS)
                                 || (SelectedTimeBasedStatus == TimeBasedStatus.TE))
                        {
                             if (order.TimeBasedStatus == SelectedTimeBasedStatus)
                            {
                                // add order into model lst
                                TimeBasedSlicedList.Add(order);
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Sums OriginalQty per status for one identifier while holding the detail mutex. Pending,
        /// time-elapsed and failed sums exclude entries flagged as deleted, while the deleted sum
        /// needs both status DE and the deleted flag. The successful quantity is whatever remains:
        /// Actual 1000 minus pending 200, failed 100, deleted 0 and elapsed 50 gives 650.
        /// </summary>
        private void SetTimeBasedSliceQuantitySummary(int sliceID)
        {
            MainWindowVM.TimeBasedOrderSlicingDetailMutex.WaitOne();
            // summary stats
            // Actual Quantity
            ActualQauntity = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory
                                .Where(c => c.Value.TimeBasedSliceID == sliceID)
                                .Sum(x => x.Value.OriginalQty);

            // Pending Quantity
            PendingQauntity = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory
                                .Where(c => c.Value.TimeBasedSliceID == sliceID
                                            && c.Value.TimeBasedStatus == TimeBasedStatus.PS
                                            && !c.Value.TimeBasedInstructionDeleted)
                                .Sum(x => x.Value.OriginalQty);

            // Time Ellapsed Quantity
            TimeEllapsedQauntity = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory
                                .Where(c => c.Value.TimeBasedSliceID == sliceID
                                            && c.Value.TimeBasedStatus == TimeBasedStatus.TE
                                            && !c.Value.TimeBasedInstructionDeleted)
                                .Sum(x => x.Value.OriginalQty);

            // Failed Time Based Quantity
            FailedQauntity = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID && c.Value.TimeBasedStatus == TimeBasedStatus.SF && !c.Value.TimeBasedInstructionDeleted)
                                   .Sum(x => x.Value.OriginalQty);

            // Deleted Quantity
            DeletedQauntity = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID && c.Value.TimeBasedStatus == TimeBasedStatus.DE && c.Value.TimeBasedInstructionDeleted)
                                  .Sum(x => x.Value.OriginalQty);

            // Successful Qauntity
            SuccessfulQauntity = ActualQauntity - (PendingQauntity + FailedQauntity + DeletedQauntity + TimeEllapsedQauntity);
            MainWindowVM.TimeBasedOrderSlicingDetailMutex.ReleaseMutex();
        }

        /// <summary>
        /// Counts detail entries instead of summing quantities. A positive id counts that
        /// identifier only; 0 counts across the scope of SelectedInstructionType, split at 130000
        /// as elsewhere; a negative id changes nothing. Successful is again a remainder: 10 total
        /// minus pending 3, failed 1, deleted 1 and elapsed 0 gives 5.
        /// </summary>
        private void SetTimeBasedSliceSummaryListToView(int sliceID)
        {
            MainWindowVM.TimeBasedOrderSlicingDetailMutex.WaitOne();
            // summary stats
            if (sliceID > 0)
            {
                // The same status and deleted-flag rules as the quantity summary apply to each
                // count here.
                TotalSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID).Count();
                PendingToSubmitSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID
                         && c.Value.TimeBasedStatus == TimeBasedStatus.PS && !c.Value.TimeBasedInstructionDeleted).Count();
                FailedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID
                         && c.Value.TimeBasedStatus == TimeBasedStatus.SF && !c.Value.TimeBasedInstructionDeleted).Count();
                DeletedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID
                        && c.Value.TimeBasedStatus == TimeBasedStatus.DE && c.Value.TimeBasedInstructionDeleted).Count();
                TimeEllapsedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID == sliceID
                        && c.Value.TimeBasedStatus == TimeBasedStatus.TE && !c.Value.TimeBasedInstructionDeleted).Count();
                SuccessfulSubmitedSlices = TotalSlices - (PendingToSubmitSlices + FailedSlices + DeletedSlices + TimeEllapsedSlices);
            }
            else if (sliceID == 0)
            {
                // With an id of 0 and a type outside the three constants, every count keeps its
                // earlier value, which is null after SummaryTimeRefresher.
                if (SelectedInstructionType == ALL)
                {
                    TotalSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Count();
                    PendingToSubmitSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedStatus == TimeBasedStatus.PS && !c.Value.TimeBasedInstructionDeleted).Count();
                    FailedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedStatus == TimeBasedStatus.SF && !c.Value.TimeBasedInstructionDeleted).Count();
                    DeletedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedStatus == TimeBasedStatus.DE && c.Value.TimeBasedInstructionDeleted).Count();
                    TimeEllapsedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedStatus == TimeBasedStatus.TE && !c.Value.TimeBasedInstructionDeleted).Count();
                    SuccessfulSubmitedSlices =
                    TotalSlices - (PendingToSubmitSlices + FailedSlices + DeletedSlices + TimeEllapsedSlices);
                }
                else if (SelectedInstructionType == INSTITUTION)
                {
                    TotalSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID < 130000).Count();
                    PendingToSubmitSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID < 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.PS && !c.Value.TimeBasedInstructionDeleted).Count();
                    FailedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID < 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.SF && !c.Value.TimeBasedInstructionDeleted).Count();
                    DeletedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID < 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.DE && c.Value.TimeBasedInstructionDeleted).Count();
                    TimeEllapsedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID < 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.TE && !c.Value.TimeBasedInstructionDeleted).Count();

                    SuccessfulSubmitedSlices =
                      TotalSlices - (PendingToSubmitSlices + FailedSlices + DeletedSlices + TimeEllapsedSlices);

                }
                else if (SelectedInstructionType == NORMAL)
                {
                    TotalSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID > 130000).Count();
                    PendingToSubmitSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID > 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.PS && !c.Value.TimeBasedInstructionDeleted).Count();
                    FailedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID > 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.SF && !c.Value.TimeBasedInstructionDeleted).Count();
                    DeletedSlices =
                      MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID > 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.DE && c.Value.TimeBasedInstructionDeleted).Count();
                    TimeEllapsedSlices = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Where(c => c.Value.TimeBasedSliceID > 130000 && c.Value.TimeBasedStatus == TimeBasedStatus.TE && !c.Value.TimeBasedInstructionDeleted).Count();

                    SuccessfulSubmitedSlices =
                      TotalSlices - (PendingToSubmitSlices + FailedSlices + DeletedSlices + TimeEllapsedSlices);
                }
            }
            MainWindowVM.TimeBasedOrderSlicingDetailMutex.ReleaseMutex();
        }
        /// <summary>
        /// Command handler and shared reload used by the constructor, the slicing event, status
        /// changes and the external load methods. It reads the current type, identifier and status,
        /// rebuilds the buffer from memory, then sorts and filters it into TimeBasedSlicedList.
        /// </summary>
        private void OnRefreshCommand(object p)
        {
            ErrorMessage = string.Empty;
            SelectDeselectAllContent = "_Select All";

            // Unlike SelectedOrderSliceIdentifierChanged there is no null check on
            // TimeBasedSlicedList, so this relies on InitializeVariables having created it.
            _timeBasedSlices.Clear();
            TimeBasedSlicedList.Clear();

            // get time based slice data from memory
            if (SelectedSliceIdentifier == ALL)
            {
                // get list of all order time-based sliceIDs
                List<int> idsList = new List<int>();
                if (SelectedInstructionType == ALL)
                    idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys.ToList();
                else if (SelectedInstructionType == INSTITUTION)
                    idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys.Where(x => x < 130000).ToList();
                else if (SelectedInstructionType == NORMAL)
                    idsList = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Keys.Where(x => x > 130000).ToList();

                // iterate each sliceID
                foreach (int sliceID in idsList)
                {
                    SetTimeBasedSlicesToDictionary(sliceID);
                }
            }
            else
            {
                // A null identifier converts to 0, and SetTimeBasedSlicesToDictionary ignores 0,
                // so the grid stays empty. No per-row identifier filter is applied because the
                // lookup already returns only that identifier's orders.
                SetTimeBasedSlicesToDictionary(Convert.ToInt32(SelectedSliceIdentifier));
            }

            if (_timeBasedSlices != null && _timeBasedSlices.Any())
            {
                // OrderBy is stable, so rows with equal SliceTimer keep the order in which they
                // were gathered.
                IOrderedEnumerable<OrderModel> orderedList = _timeBasedSlices.OrderBy(x => x.SliceTimer);


                // add sorted and filtered time based slices into model list
                foreach (var order in orderedList)
                {
                    // Same status rule as the identifier-change path: ALL shows everything and the
                    // five listed statuses keep exact matches.
                    if (SelectedTimeBasedStatus == TimeBasedStatus.ALL)
                    {
                        // add order into model lst
                        TimeBasedSlicedList.Add(order);
                    }
                    else if ((SelectedTimeBasedStatus == TimeBasedStatus.DE)
                        || (SelectedTimeBasedStatus == TimeBasedStatus.PS)
                        || (SelectedTimeBasedStatus == TimeBasedStatus.SF)
                        || (SelectedTimeBasedStatus == TimeBasedStatus.SS)
                        || (SelectedTimeBasedStatus == TimeBasedStatus.TE))
                    {
                        if (order.TimeBasedStatus == SelectedTimeBasedStatus)
                        {
                            // add order into model lst
                            TimeBasedSlicedList.Add(order);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Appends the orders of one slice identifier to the _timeBasedSlices buffer; nothing is
        /// cleared here, so callers clear first. Identifiers of 0 or below are ignored. The
        /// identifier's stored value is a comma-separated list of order keys, for example
        /// "101,102", giving two lookups in the detail memory.
        /// </summary>
        public void SetTimeBasedSlicesToDictionary(int sliceID)
        {
            if (sliceID > 0)
            {
                // The ID memory is indexed directly, so the identifier is expected to be one of
                // its keys; callers pass keys taken from that same memory or from
                // SliceIdentifierList.
                string orderIDs = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory[sliceID];
                if (!string.IsNullOrWhiteSpace(orderIDs))
                {
                    // Split does not trim, so each piece must match a detail-memory key exactly. A
                    // repeated key adds the same order twice.
                    string[] sliceStrImporArr = orderIDs.Split(',');
                    // The mutex is held for the whole loop so the detail memory is not changed
                    // between the key check and the read.
                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.WaitOne();
                    foreach (var orderID in sliceStrImporArr)
                    {
                        OrderModel order = null;
                        if (MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory != null && MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.ContainsKey(orderID))
                        {
                            order = MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[orderID];
                        }

                        // Keys with no detail entry are skipped rather than reported.
                        if (order != null)
                        {
                            _timeBasedSlices.Add(order);
                        }
                    }

                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.ReleaseMutex();
                }
            }
        }

        /// <summary>
        /// The orders argument is not used; the grid is rebuilt from shared memory. The slicing
        /// screen is then put in its busy state and its input fields are cleared.
        /// </summary>
        private void SetTimeBasedSlicesToDictionary_TimeBasedSliceListAction(
          ObservableCollection<OrderModel> orders)
        {
            OnRefreshCommand(null);
            OrderSlicingViewModel.GetInstance.IsBusyLoading = true;
            OrderSlicingViewModel.GetInstance.ClearField();
        }

        /// <summary>
        /// Blanks the slice counts in every case. The quantity figures are blanked only when a
        /// specific identifier is shown and it equals sliceID, so clearing another identifier
        /// leaves the shown quantities untouched.
        /// </summary>
        public void ClearSliceIDFields(int sliceID)
        {

            TotalSlices = null;
            PendingToSubmitSlices = null;
            SuccessfulSubmitedSlices = null;
            FailedSlices = null;
            DeletedSlices = null;
            TimeEllapsedSlices = null;
            if (!string.IsNullOrWhiteSpace(SelectedSliceIdentifier)
                && SelectedSliceIdentifier != ALL && sliceID == Convert.ToInt32(SelectedSliceIdentifier))
            {
                ActualQauntity = null;
                PendingQauntity = null;
                TimeEllapsedQauntity = null;
                SuccessfulQauntity = null;
                FailedQauntity = null;
                DeletedQauntity = null;
            }
        }

        private void SelectedOrderSlicingTimeBasedStatusChanged()
        {
            // Passing this has no effect; the handler ignores its parameter.
            OnRefreshCommand(this);
        }

        /// <summary>
        /// The label text decides the action: "_Select All" selects every grid row and reports the
        /// count, and "D_eselect All" clears the selection. The label itself is switched back in
        /// OnSelectionChangedTimeBased, not here.
        /// </summary>
        private void OnSelectDeselectAllCommand(object p)
        {
            ErrorMessage = string.Empty;
            if (TimeBasedSlicedList != null && TimeBasedSlicedList.Any())
            {
                // The window is looked up again only if setup did not find it.
                _timeBasedExecutionWindow = _timeBasedExecutionWindow ??
                  Application.Current.Windows.OfType<OrderSliceTimeBasedExecution>().FirstOrDefault();
                if (SelectDeselectAllContent == "_Select All")
                {
                    _timeBasedExecutionWindow.dgTimeBasedOrderExecution.SelectAll();
                    _timeBasedExecutionWindow.dgTimeBasedOrderExecution.Focus();
                    // The count is read from SelectedOrderSliceList as it stands right after
                    // SelectAll.
                    ErrorMessage = SelectedOrderSliceList.Count.ToString() + " time-based instructions are selected";
                }
                else if (SelectDeselectAllContent == "D_eselect All")
                {
                    _timeBasedExecutionWindow.dgTimeBasedOrderExecution.UnselectAll();
                    _timeBasedExecutionWindow.dgTimeBasedOrderExecution.Focus();
                }
            }
            else
            {
                ErrorMessage = "There are no orders found";
            }
        }

        /// <summary>
        /// The label flips to deselect only when every visible row is selected and there is at
        /// least one row. For example, 5 of 5 selected gives "D_eselect All" and "5 time-based
        /// instructions are selected", 3 of 5 gives "_Select All" with the same message for 3, and
        /// 1 of 5 gives no message.
        /// </summary>
        private void OnSelectionChangedTimeBased(object p)
        {
            ErrorMessage = string.Empty;
            if (SelectedOrderSliceList.Count == TimeBasedSlicedList.Count
                && SelectedOrderSliceList.Count != 0 && TimeBasedSlicedList.Count != 0)
            {
                SelectDeselectAllContent = "D_eselect All";
                ErrorMessage = SelectedOrderSliceList.Count.ToString() + " time-based instructions are selected";
            }
            else
            {
                SelectDeselectAllContent = "_Select All";
            }
            if (SelectedOrderSliceList.Count > 1)
                ErrorMessage = SelectedOrderSliceList.Count.ToString() + " time-based instructions are selected";
        }

        private bool? _isSuccessMessage;
        public bool? IsSuccessMessage
        {
            get { return _isSuccessMessage; }
            set
            {
                _isSuccessMessage = value;
                NotifyPropertyChanged("IsSuccessMessage");
            }
        }


        /// <summary>
        /// Marks the selected instructions as deleted in the shared detail memory. Successfully
        /// submitted or time-elapsed rows only get a reply text. Entries already flagged are
        /// counted and left as they are, and the rest are flagged with status DE and collected for
        /// the file write.
        /// </summary>
        private void OnDeleteCommand(object p)
        {
            int deletedCount = 0;
            int nonDeletedCount = 0;
            int goodTillCount = 0;
            int alreadyDeletedCount = 0;
            if (SelectedOrderSliceList != null && SelectedOrderSliceList.Any())
            {
                ObservableCollection<OrderModel> deletedOrders = new ObservableCollection<OrderModel>();

                // Works on a snapshot, so later selection changes do not affect the loop.
                // goodTillCount is the number of selected rows.
                List<OrderModel> removeOrderSliceList = SelectedOrderSliceList.ToList();
                goodTillCount = removeOrderSliceList.Count();

                // Check whether all selected instructions are already deleted
                if (removeOrderSliceList.All(x => x.TimeBasedInstructionDeleted))
                {
                    ErrorMessage = "Selected time-based instruction has been deleted.";
                }
                else
                {
                    // Mark orders as deleted in dictionary
                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.WaitOne();
                    foreach (var order in removeOrderSliceList)
                    {
                        if (order.TimeBasedStatus == TimeBasedStatus.SS || order.TimeBasedStatus == TimeBasedStatus.TE)
                        {  
                          order.ReplyText = "Already Successfully Submitted /Time Ellapsed.";
                        }
                        else
                        {
                            // The flag is read from the detail-memory entry found by
                            // TimeBasedIdentifier, not from the grid row, so the memory is what
                            // decides whether the entry was already deleted.
                            if (MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[order.TimeBasedIdentifier]
                                .TimeBasedInstructionDeleted)
                            {
                                alreadyDeletedCount++;
                            }
                            else
                            {
                                MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[order.TimeBasedIdentifier]
                                  .TimeBasedInstructionDeleted = true;
                                MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[order.TimeBasedIdentifier]
                                    .TimeBasedStatus = TimeBasedStatus.DE;
                                MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[order.TimeBasedIdentifier]
                                  .TimeBasedStatusDescription = TimeBasedStatus.DE.GetEnumDescription();
                                deletedOrders.Add(MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory[order.TimeBasedIdentifier]);
                                deletedCount++;
                                // Always increased together with deletedCount, so both equal the
                                // number of entries flagged in this call.
                                nonDeletedCount++;
                            }

                            // Runs for institution rows that are not SS or TE, whether they were
                            // just deleted or already deleted. It recomputes the instruction's
                            // pending quantity as Quantity minus pending and traded quantities of
                            // its slices, and its pending-to-submit figure; for example 1000 -
                            // (300 + 200) = 500.
                            if (order.isInstOrder)
                            {
                                int pendingQty = CommonFrontEnd.Common.CommonFunctions.GetTotalPendingQtyOfInstruction(order.TimeBasedSliceID, 0);
                                var tradedQty = CommonFrontEnd.Common.CommonFunctions.GetTotalTradedQtyofInstruction(order.TimeBasedSliceID, 0);
                                MainWindowVM.GetInstance.InstructionMemory[order.TimeBasedSliceID].PendingQuantity =
                                  Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[order.TimeBasedSliceID].Quantity) - (pendingQty + tradedQty);

                                MainWindowVM.GetInstance.InstructionMemory[order.TimeBasedSliceID].PendingToSubmitQuantity
                                  = CommonFrontEnd.Common.CommonFunctions.GetTimeSlicePendigToSubmit(order.TimeBasedSliceID);
                            }
                        }
                    }

                    // Released before the file write, so writing does not hold the detail lock.
                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.ReleaseMutex();

                    // write orders in file for deletion
                    if (deletedOrders != null && deletedOrders.Any())
                    {
                        // Only entries newly flagged in this call are written.
                        CommonFrontEnd.Common.CommonFunctions.WriteTimeBasedOrderSliceDetailsIntoFile(deletedOrders);
                    }

                    IsSuccessMessage = true;
                    // The figures are, in order, the selected count, the newly flagged count and
                    // the already-flagged count. For example, selecting 4 rows (1 SS, 1 already
                    // deleted, 2 live) reads 4, 2 and 1.
                    ErrorMessage = "Successfully deleted "+ goodTillCount.ToString() + ", Currently "+ nonDeletedCount.ToString() + " and Already Deleted Instructions "+ alreadyDeletedCount.ToString();
                }
            }
            else
            {
                ErrorMessage = "No slices found for deletion.";
            }
        }

        private void OnRefreshSummaryCommand(object p)
        {
            SummaryTimeRefresher();
        }

        /// <summary>
        /// Blanks every figure first so no value from the previous identifier survives. For ALL
        /// only the counts are computed, so quantities stay blank; for a specific identifier both
        /// quantities and counts are computed. The timestamp is then stamped from the app clock.
        /// </summary>
        public void SummaryTimeRefresher()
        {
            ActualQauntity = null;
            PendingQauntity = null;
            TimeEllapsedQauntity = null;
            SuccessfulQauntity = null;
            FailedQauntity = null;
            DeletedQauntity = null;
            TotalSlices = null;
            PendingToSubmitSlices = null;
            SuccessfulSubmitedSlices = null;
            FailedSlices = null;
            DeletedSlices = null;
            TimeEllapsedSlices = null;

            if (SelectedSliceIdentifier == ALL)
            {
                SetTimeBasedSliceSummaryListToView(0);
            }
            else
            {
                // A null identifier converts to 0, which takes the quantity sums for entries with
                // identifier 0 and the all-scope counts.
                SetTimeBasedSliceQuantitySummary(Convert.ToInt32(SelectedSliceIdentifier));
                SetTimeBasedSliceSummaryListToView(Convert.ToInt32(SelectedSliceIdentifier));
            }

            // The backtick characters are not format specifiers, so they are copied literally
            // between hour, minute and second.
            SummaryLastUpdated = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString("yyyy-MM-dd HH`mm`ss");
        }
        private void OnCloseWindowOnEscCommand(object p)
        {
            // The window is looked up fresh; the Owner access that follows assumes it is open.
            OrderSliceTimeBasedExecutionWindow =
              Application.Current.Windows.OfType<OrderSliceTimeBasedExecution>().FirstOrDefault();

            // Saves the window position before it is hidden.
            CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(OrderSliceTimeBasedExecutionWindow);
            if (OrderSliceTimeBasedExecutionWindow.Owner != null)
            {
                // Re-enables and activates the owner so input returns to the window that opened
                // this one.
                OrderSliceTimeBasedExecutionWindow.Owner.IsEnabled = true;
                OrderSliceTimeBasedExecutionWindow.Owner.Focus();
                OrderSliceTimeBasedExecutionWindow.Owner.Activate();
            }
            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(OrderSliceTimeBasedExecutionWindow?.Name);
            // Hide, unlike Close, keeps the window object alive.
            OrderSliceTimeBasedExecutionWindow?.Hide();

            MainWindowVM.FocusOnMainWindow();
        }
        /// <summary>
        /// The slicing screen stored new slices while every instruction type and identifier is
        /// shown: the identifier list and the grid are read again from the slicing memory.
        /// </summary>
        public void IntialLoadOTP()
        {
            // Rebuilding the list does not reassign SelectedSliceIdentifier, so its setter does
            // not fire; the explicit refresh that follows reloads the grid.
            GetSliceIdentifierList();
            OnRefreshCommand(null);
        }

        /// <summary>
        /// The slicing screen stored slices under the identifier shown: its rows are read again.
        /// </summary>
        public void AddOrderIntoSliceTimeBasedList(int sliceID)
        {
            // Other identifiers are ignored, so a slice added under another identifier does not
            // reload the grid while a single identifier is shown.
            if (SelectedSliceIdentifier == sliceID.ToString())
                OnRefreshCommand(null);
        }

        /// <summary>
        /// Shows the rows and the summary of the identifier just selected by the slicing screen.
        /// </summary>
        public void LoadOrderTimeSliced()
        {
            int sliceID;
            // Reloads the grid for the current identifier with the per-row identifier filter.
            SelectedOrderSliceIdentifierChanged();
            // ALL or a null identifier fails to parse, so only the grid reloads and the summary is
            // left unchanged.
            if (int.TryParse(SelectedSliceIdentifier, out sliceID))
            {
                SetTimeBasedSliceQuantitySummary(sliceID);
                SetTimeBasedSliceSummaryListToView(sliceID);
            }
        }
        #endregion
    }
}
