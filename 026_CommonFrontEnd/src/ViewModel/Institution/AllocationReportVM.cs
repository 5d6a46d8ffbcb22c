/*
 * Backs the allocation report window: it turns the scheme-wise parent and split instruction
 * dictionaries into grid rows, narrows them with the filter boxes, exports the shown rows to a
 * delimited file and hides the window on Esc. ParentID and SplitID pick one of two row shapes.
 * UpdateDatagrid and ApplyFilters each rebuild AllocationReportList from those dictionaries,
 * filling quantities, side and scrip from MainWindowVM's instruction memories. The session's
 * terminal type decides which columns are hidden, which mode opens first, which instruction memory
 * is read and which columns are exported. The window handle, the singleton instance and most
 * visibility strings are static, so every user of GetInstance sees the same state.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using UserSettings = MarketWatch.Shared.SessionData;
    /// <summary>
    /// One shared instance is handed out by GetInstance. Its constructor reads the open
    /// AllocationReport window, so column hiding and grid key events only take effect when that
    /// window already exists at construction time.
    /// </summary>
    public class AllocationReportVM : BaseViewModel
    {
        #region Fields & Properties

        /// <summary>
        /// Static handle on the report window. The constructor and CloseWindowOnEsc always re-read
        /// it from Application.Current.Windows, while SelectedAllocationReport does so only when it
        /// is null.
        /// </summary>
        public static AllocationReport objallocationreport;
        private ObservableCollection<AllocationReportModel> _AllocationReportList;
        private AllocationReportModel _SelectedAllocationReport;
        /// <summary>
        /// Backing field of GetInstance. It is public and static, so setting it to null makes the
        /// next GetInstance read build a fresh view model and rerun all constructor work.
        /// </summary>
        public static AllocationReportVM _getinstance;
        private RelayCommand _RefreshCommand;
        private RelayCommand _ExportToExcelAllocationReport;
        private RelayCommand _CloseWindowOnEscCommand;
        private RelayCommand _FocusLost;
        private RelayCommand _myLocationChanged;
        /// <summary>
        /// Report mode flags. Through the setters, turning one on turns the other off, so at most
        /// one of them is true.
        /// </summary>
        private bool _ParentID;
        private bool _SplitID;
        /// <summary>
        /// Static visibility values kept as text. VisibilitySet assigns the names of
        /// Enumerations.Visible or Enumerations.Hidden to three of them; the rest are not assigned
        /// anywhere in this class and stay null until something else sets them.
        /// </summary>
        private static string _ParentIDVisibility;
        private static string _ParentID1Visibility;
        private static string _SplitID1Visibility;
        private static string _Groupboxvisibility;
        private static string _ParentQuantityVisibility;
        private static string _ParentTradedQuantityVisibility;
        private static string _SchemeNameVisibility;
        private static string _MemberNameVisibility;
        private static string _AllocationQtyVisibility;
        private static string _SplitIDVisibility;
        private static string _SplitQuantityVisibility;
        private static string _SplitTradedQuantityVisibility;
        private static string _AssignedQuantityVisibility;
        private static string _TraderNameVisibility;
        private bool _TraderName1Visibility;
        private bool _MemberName1Visibility;
        private bool _InstUserNameVisibility;
        private bool _DealerNameVisibility;
        /// <summary>
        /// Raw text from the filter boxes. ApplyFilters trims and upper-cases the name filters and
        /// converts the two ID filters with Convert.ToInt32; setting these only notifies and does
        /// not refilter.
        /// </summary>
        private string _ParentIDFilterTxt;
        private string _SplitIDFilterTxt;
        private string _TraderNameFilterTxt;
        private string _MemberNameFilterTxt;
        private string _InstUserNameFilterTxt;
        private string _DealerNameFilterTxt;
        private string _SchemeNameFilterTxt;
        private string _ScripCodeFilterTxt;
        /// <summary>
        /// Grid index of the last non-null selection, copied from dgAllocationReport.SelectedIndex;
        /// clearing the selection leaves the old index here.
        /// </summary>
        public int dgIndex = 0;
        /// <summary>
        /// Captured once, when the view model is built. If no AllocationReport window is open at
        /// that moment this stays null, and the constructor skips all column hiding.
        /// </summary>
        private AllocationReport objalloctree = Application.Current.Windows.OfType<AllocationReport>().FirstOrDefault();
        /// <summary>
        /// Starts from UtilityOrderDetails.GETInstance.Default5LChecked_PendingWindow, and the
        /// FiveLakhChk setter writes changes back to it.
        /// </summary>
        private bool _FiveLakhChk = UtilityOrderDetails.GETInstance.Default5LChecked_PendingWindow;
        private bool _IsInstSetVisibility;

        /// <summary>
        /// Public copies of the normalized filter values written by ApplyFilters. They start as
        /// empty text and 0, the same values ApplyFilters treats as no filter.
        /// </summary>
        public string PrevPndFltScrip = string.Empty;
        public string PrevPndFlttraderName = string.Empty;
        public string PrevPndFltmemberName = string.Empty;
        public string PrevPndFltschemeName = string.Empty;
        public string PrevPndFltinstuserName = string.Empty;
        public string PrevPndFltdealerName = string.Empty;
        public int PrevPndFltsplitId = 0;
        public int PrevPndFltparentId = 0;


        /// <summary>
        /// Replacing the collection raises a change, but this class only clears and refills the one
        /// instance made in the constructor. The grid sees those edits through
        /// ObservableCollection's own notifications.
        /// </summary>
        public ObservableCollection<AllocationReportModel> AllocationReportList
        {
            get { return _AllocationReportList; }
            set
            {
                _AllocationReportList = value;
                NotifyPropertyChanged(nameof(AllocationReportList));
            }
        }
        /// <summary>
        /// Besides storing the row, records its grid index in dgIndex. A null selection skips the
        /// index update. Otherwise the report window is needed: when the static handle is null it
        /// is looked up first, then its grid's SelectedIndex is read.
        /// </summary>
        public AllocationReportModel SelectedAllocationReport
        {
            get
            {
                return _SelectedAllocationReport;
            }
            set
            {
                _SelectedAllocationReport = value;
                if (_SelectedAllocationReport != null)
                {
                    if (objallocationreport == null)
                        objallocationreport = Application.Current.Windows.OfType<AllocationReport>().FirstOrDefault();

                    dgIndex = objallocationreport.dgAllocationReport.SelectedIndex;


                }
                NotifyPropertyChanged(nameof(SelectedAllocationReport));
            }
        }
        /// <summary>
        /// Builds the shared view model on first read and returns that same object afterwards.
        /// Constructor work such as column hiding and the no-records prompt therefore runs only
        /// when a new instance is built.
        /// </summary>
        public static AllocationReportVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new AllocationReportVM();
                }
                return _getinstance;
            }
        }
        /// <summary>
        /// Each command is created on first read and cached, so bindings always receive the same
        /// RelayCommand object.
        /// </summary>
        public RelayCommand RefreshCommand => _RefreshCommand ?? (_RefreshCommand = new RelayCommand(obj => OnClickOfRefresh()));
        public RelayCommand ExportToExcelAllocationReport => _ExportToExcelAllocationReport ?? (_ExportToExcelAllocationReport = new RelayCommand(obj => OnClickOfExportToExcel()));
        public RelayCommand CloseWindowOnEscCommand => _CloseWindowOnEscCommand ?? (_CloseWindowOnEscCommand = new RelayCommand(obj => CloseWindowOnEsc()));
        /// <summary>
        /// OnLostFocus ignores the command parameter and reapplies every filter through PndFltInst.
        /// </summary>
        public RelayCommand FocusLost => _FocusLost ?? (_FocusLost = new RelayCommand(OnLostFocus));
        /// <summary>
        /// Passes the command parameter straight to CommonFunctions.SetWindowsLocation, the same
        /// helper CloseWindowOnEsc calls with the report window.
        /// </summary>
        public RelayCommand myLocationChanged => _myLocationChanged ?? (_myLocationChanged = new RelayCommand(delegate (object obj) { CommonFunctions.SetWindowsLocation(obj); }));

        /// <summary>
        /// Re-filtering rebuilds the rows from the shared dictionaries through PndFltInst and
        /// ApplyFilters, rather than narrowing the rows already shown.
        /// </summary>
        public void OnLostFocus(object e)
        {
            PndFltInst();
        }
        /// <summary>
        /// Setting true switches to the parent view: SplitID is set false first, which its setter
        /// only stores, and then the grid is rebuilt. Setting false only stores the flag, so both
        /// can end up false, and a later UpdateDatagrid then leaves the list empty.
        /// </summary>
        public bool ParentID
        {
            get { return _ParentID; }
            set { _ParentID = value; if (value) { SplitID = false; UpdateDatagrid(); } NotifyPropertyChanged(nameof(ParentID)); }
        }
        /// <summary>
        /// Mirror of ParentID: true clears ParentID and rebuilds the grid as split rows.
        /// </summary>
        public bool SplitID
        {
            get { return _SplitID; }
            set { _SplitID = value; if (value) { ParentID = false; UpdateDatagrid(); } NotifyPropertyChanged(nameof(SplitID)); }
        }
        public static string ParentIDVisibility
        {
            get { return _ParentIDVisibility; }
            set { _ParentIDVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(ParentIDVisibility)); }
        }
        public static string ParentID1Visibility
        {
            get { return _ParentID1Visibility; }
            set { _ParentID1Visibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(ParentID1Visibility)); }
        }
        public static string SplitID1Visibility
        {
            get { return _SplitID1Visibility; }
            set { _SplitID1Visibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(SplitID1Visibility)); }
        }
        public static string Groupboxvisibility
        {
            get { return _Groupboxvisibility; }
            set { _Groupboxvisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(Groupboxvisibility)); }
        }
        public static string ParentQuantityVisibility
        {
            get { return _ParentQuantityVisibility; }
            set { _ParentQuantityVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(ParentQuantityVisibility)); }
        }
        public static string ParentTradedQuantityVisibility
        {
            get { return _ParentTradedQuantityVisibility; }
            set { _ParentTradedQuantityVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(ParentTradedQuantityVisibility)); }
        }
        public static string SchemeNameVisibility
        {
            get { return _SchemeNameVisibility; }
            set { _SchemeNameVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(SchemeNameVisibility)); }
        }
        public static string MemberNameVisibility
        {
            get { return _MemberNameVisibility; }
            set { _MemberNameVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(MemberNameVisibility)); }
        }
        public static string AllocationQtyVisibility
        {
            get { return _AllocationQtyVisibility; }
            set { _AllocationQtyVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(AllocationQtyVisibility)); }
        }
        public static string SplitIDVisibility
        {
            get { return _SplitIDVisibility; }
            set { _SplitIDVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(SplitIDVisibility)); }
        }
        public static string SplitQuantityVisibility
        {
            get { return _SplitQuantityVisibility; }
            set { _SplitQuantityVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(SplitQuantityVisibility)); }
        }
        public static string SplitTradedQuantityVisibility
        {
            get { return _SplitTradedQuantityVisibility; }
            set { _SplitTradedQuantityVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(SplitTradedQuantityVisibility)); }
        }
        public static string AssignedQuantityVisibility
        {
            get { return _AssignedQuantityVisibility; }
            set { _AssignedQuantityVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(AssignedQuantityVisibility)); }
        }
        public static string TraderNameVisibility
        {
            get { return _TraderNameVisibility; }
            set { _TraderNameVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(TraderNameVisibility)); }
        }
        /// <summary>
        /// These four flags are per instance, yet they announce changes through
        /// BaseViewModel.NotifyStaticPropertyChanged, the same route the static strings use. None
        /// of them is assigned in this class.
        /// </summary>
        public bool TraderName1Visibility
        {
            get { return _TraderName1Visibility; }
            set { _TraderName1Visibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(TraderName1Visibility)); }
        }
        public bool MemberName1Visibility
        {
            get { return _MemberName1Visibility; }
            set { _MemberName1Visibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(MemberName1Visibility)); }
        }
        public bool InstUserNameVisibility
        {
            get { return _InstUserNameVisibility; }
            set { _InstUserNameVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(InstUserNameVisibility)); }
        }
        public bool DealerNameVisibility
        {
            get { return _DealerNameVisibility; }
            set { _DealerNameVisibility = value; BaseViewModel.NotifyStaticPropertyChanged(nameof(DealerNameVisibility)); }
        }
        public string ParentIDFilterTxt
        {
            get { return _ParentIDFilterTxt; }
            set { _ParentIDFilterTxt = value; NotifyPropertyChanged(nameof(ParentIDFilterTxt)); }

        }
        public string SplitIDFilterTxt
        {
            get { return _SplitIDFilterTxt; }
            set { _SplitIDFilterTxt = value; NotifyPropertyChanged(nameof(SplitIDFilterTxt)); }

        }
        public string TraderNameFilterTxt
        {
            get { return _TraderNameFilterTxt; }
            set { _TraderNameFilterTxt = value; NotifyPropertyChanged(nameof(TraderNameFilterTxt)); }

        }
        public string MemberNameFilterTxt
        {
            get { return _MemberNameFilterTxt; }
            set { _MemberNameFilterTxt = value; NotifyPropertyChanged(nameof(MemberNameFilterTxt)); }

        }
        public string InstUserNameFilterTxt
        {
            get { return _InstUserNameFilterTxt; }
            set { _InstUserNameFilterTxt = value; NotifyPropertyChanged(nameof(InstUserNameFilterTxt)); }

        }
        public string DealerNameFilterTxt
        {
            get { return _DealerNameFilterTxt; }
            set { _DealerNameFilterTxt = value; NotifyPropertyChanged(nameof(DealerNameFilterTxt)); }

        }

        public string SchemeNameFilterTxt
        {
            get { return _SchemeNameFilterTxt; }
            set { _SchemeNameFilterTxt = value; NotifyPropertyChanged(nameof(SchemeNameFilterTxt)); }

        }
        public string ScripCodeFilterTxt
        {
            get { return _ScripCodeFilterTxt; }
            set { _ScripCodeFilterTxt = value; NotifyPropertyChanged(nameof(ScripCodeFilterTxt)); }

        }
        /// <summary>
        /// The new value is written back to the shared UtilityOrderDetails setting only when it
        /// differs. The filters are then reapplied, because the flag changes how a numeric scrip
        /// filter becomes a scrip key in ApplyFilters.
        /// </summary>
        public bool FiveLakhChk
        {
            get { return _FiveLakhChk; }
            set
            {
                _FiveLakhChk = value;
                NotifyPropertyChanged(nameof(FiveLakhChk));
                if (UtilityOrderDetails.GETInstance.Default5LChecked_PendingWindow != FiveLakhChk)
                    UtilityOrderDetails.GETInstance.Default5LChecked_PendingWindow = FiveLakhChk;
                Window_Closing_Reject();
            }
        }

        /// <summary>
        /// Both scheme-wise dictionaries are created when missing, because UpdateDatagrid and
        /// ApplyFilters enumerate their Values.
        /// </summary>
        public AllocationReportVM()
        {
            if (ParentInstructionVM.SchemeWiseParentMemory == null)
                ParentInstructionVM.SchemeWiseParentMemory = new Dictionary<string, ParentInstructionModel>();
            if (SplitInstructionVM.SchemeWiseSplitMemory == null)
                SplitInstructionVM.SchemeWiseSplitMemory = new Dictionary<string, MainInstructionModel>();
            // Columns are matched by header text against Enumerations names. On an institution
            // terminal the assigned-quantity and trader-name columns collapse. On other logged-in
            // terminals only a Trader role, compared without case, loses the split-ID and
            // split-quantity columns. A null role compares as null, so nothing is hidden.
            if (UserSettings.GETInstance.IsInstTerminal && UserSettings.GETInstance.IsLoggedIN && objalloctree != null)
            {
                foreach (var column in objalloctree.dgAllocationReport.Columns)
                {
                    if (column.Header.ToString() == Enumerations.AssignedQty.ToString())
                    {
                        column.Visibility = Visibility.Collapsed;
                    }
                    else if (column.Header.ToString() == Enumerations.TraderName.ToString())
                    {
                        column.Visibility = Visibility.Collapsed;
                    }
                }
            }
            else if (!UserSettings.GETInstance.IsInstTerminal && UserSettings.GETInstance.IsLoggedIN && objalloctree != null)
            {
                if (UserSettings.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
                {
                    foreach (var column in objalloctree.dgAllocationReport.Columns)
                    {
                        if (column.Header.ToString() == Enumerations.SplitInsID.ToString())
                        {
                            column.Visibility = Visibility.Collapsed;
                        }
                        else if (column.Header.ToString() == Enumerations.SplitQty.ToString())
                        {
                            column.Visibility = Visibility.Collapsed;
                        }
                    }
                }
            }
            // Refreshes the static window handle that SelectedAllocationReport and
            // CloseWindowOnEsc rely on later.
            objallocationreport = Application.Current.Windows.OfType<AllocationReport>().FirstOrDefault();
            // The list must exist before ParentID or SplitID is set below, because their setters
            // call UpdateDatagrid, which starts by clearing it.
            AllocationReportList = new ObservableCollection<AllocationReportModel>();
            if (objallocationreport != null)
            {
                // Grid key handling links the grid with the parent-number box and a second box:
                // the split-number box on an institution terminal and the trader-name box
                // otherwise.
                if (UserSettings.GETInstance.IsInstTerminal)
                {
                    CommonFunctions.SubscribeDatagridKeyEvents(objallocationreport.dgAllocationReport, objallocationreport.txtParentNumber, objallocationreport.txtSplitNumber);
                }
                else
                {
                    CommonFunctions.SubscribeDatagridKeyEvents(objallocationreport.dgAllocationReport, objallocationreport.txtParentNumber, objallocationreport.txtTraderName);
                }
            }
            // The opening mode depends on the terminal: parent rows on an institution terminal,
            // split rows elsewhere. The setter that turns a mode on already calls UpdateDatagrid,
            // so together with the explicit call below the rows are built twice before the empty
            // check.
            if (UserSettings.GETInstance.IsInstTerminal)
            {
                ParentID = true;
                SplitID = false;
            }
            else
            {
                ParentID = false;
                SplitID = true;
            }
            VisibilitySet();
            UpdateDatagrid();
            // The no-records prompt appears during construction, before the new instance is handed
            // back to its caller.
            if (AllocationReportList.Count == 0)
            {
                System.Windows.MessageBox.Show(Enumerations.NoRecords.ToString(), Enumerations.Alert.ToString(), MessageBoxButton.OK, MessageBoxImage.Information);
            }
            // Set last, so anything bound to IsInstSetVisibility sees the terminal type only after
            // the grid has been filled.
            IsInstSetVisibility = UserSettings.GETInstance.IsInstTerminal;
        }
        public bool IsInstSetVisibility
        {
            get { return _IsInstSetVisibility; }
            set
            {
                _IsInstSetVisibility = value;
                NotifyPropertyChanged(nameof(IsInstSetVisibility));
            }
        }
        #endregion

        /// <summary>
        /// When the institution server is marked disconnected, only the connection check runs and
        /// the grid is left as it is. Otherwise a non-institution terminal empties the list and the
        /// shared split dictionary and then calls MemoryManager.AllocationPD, with no empty-list
        /// prompt. An institution terminal rebuilds through UpdateDatagrid and prompts if nothing
        /// came back.
        /// </summary>
        public void OnClickOfRefresh()
        {
            if (!UserSettings.GETInstance.IsInstServerConnected)
            {
                CommonFunctions.IsInstServerConnectedCheck();
            }
            else
            {
                AllocationReportList.Clear();
                if (!UserSettings.GETInstance.IsInstTerminal)
                {
                    SplitInstructionVM.SchemeWiseSplitMemory.Clear();
                    MemoryManager.AllocationPD();
                }
                else
                {
                    UpdateDatagrid();
                    if (AllocationReportList.Count == 0)
                    {
                        System.Windows.MessageBox.Show(Enumerations.NoRecords.ToString(), Enumerations.Alert.ToString(), MessageBoxButton.OK, MessageBoxImage.Information);
                    }
                }
                // This pass replaces whatever the branch above produced. The rows are rebuilt from
                // whatever the dictionaries hold at this point, and only those matching the
                // current filter boxes are kept.
                ApplyFilters();
            }
        }

        /// <summary>
        /// Rebuilds AllocationReportList with no filtering. Parent rows come only on an institution
        /// terminal, so with ParentID set on another terminal, or with neither mode set, the list
        /// is just cleared.
        /// </summary>
        public void UpdateDatagrid()
        {
            AllocationReportList.Clear();
            if (ParentID == true)
            {
                if (UserSettings.GETInstance.IsInstTerminal)
                {
                    // Only parent entries whose Submitted text equals the name of
                    // Enumerations.TRUE are shown, sorted by scheme name. Parent quantity, traded
                    // quantity, side and scrip come from MainWindowVM.ParentInstructionMemory;
                    // allocation and split-assigned quantities come from the scheme-wise entry
                    // itself.
                    foreach (var item in ParentInstructionVM.SchemeWiseParentMemory.Values.OrderBy(o => o.SchemeName).Where(o => o.Submitted == Enumerations.TRUE.ToString()).ToList())
                    {
                        AllocationReportModel a = new AllocationReportModel();
                        a.ParentInstructionID = item.ParentInstructionID;
                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(item.ParentInstructionID))
                        {
                            a.ParentQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].Quantity;
                            a.ParentTradedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].TradedQuantity;
                            a.BuySell = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].BuyOrSell;
                            a.ScripId = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].ScripID;
                        }
                        a.AllocationQuantity = item.AbsoluteQuantity;
                        a.SchemeName = item.SchemeName;
                        // Stored as text; the parent-mode export writes it as the last column.
                        a.SplitTotalAssignedQuantity = item.SchemewiseSplitAssignedQuantity.ToString();
                        AllocationReportList.Add(a);
                    }
                }
            }
            else if (SplitID == true)
            {
                if (UserSettings.GETInstance.IsInstTerminal)
                {

                    // Split entries are ordered by SplitIDcol. No try block wraps this method, so
                    // any exception while building a row reaches whoever set the mode or called
                    // refresh.
                    foreach (var item in SplitInstructionVM.SchemeWiseSplitMemory.Values.OrderBy(o => o.SplitIDcol).ToList())
                    {
                        AllocationReportModel ar = new AllocationReportModel();
                        ar.SplitInstructionID = item.SplitInstructionID;
                        // An ID of 0 is replaced by SplitIDcol converted to int. For example, an
                        // entry with ID 0 and SplitIDcol 57 becomes row 57, and 57 is then the key
                        // into SplitInstructionMemory.
                        if (item.SplitInstructionID == 0) ar.SplitInstructionID = Convert.ToInt32(item.SplitIDcol);
                        // Member and trader names are filled only on this institution-terminal
                        // path. Split rows on other terminals get institution user and dealer
                        // names instead.
                        if (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(ar.SplitInstructionID))
                        {
                            ar.SplitQuantity = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].SplitQuantity.ToString();
                            ar.SplitTradedQuantity = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].SplitTradedQuantity.ToString();
                            ar.BuySell = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].BuyOrSell;
                            ar.ScripId = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].ScripID;
                            ar.MemberName = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].MemberName;
                            ar.TraderName = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].TraderName;
                        }
                        ar.AssignedQuantity = item.Assignedqty;
                        ar.SchemeName = item.SchemeName;
                        AllocationReportList.Add(ar);
                    }
                }
                else if (SplitID == true)
                {
                    if (UserSettings.GETInstance.IsInstTerminal == false)
                    {
                        // Details come from InstructionMemory when it holds the ID, otherwise from
                        // AcknowledgeInstructionMemory. Trace: ID 57 present only in the
                        // acknowledged memory gives a row with that memory's quantities, side,
                        // scrip, short name and member name. An ID in neither memory keeps only
                        // the assigned quantity and scheme name.
                        foreach (var item in SplitInstructionVM.SchemeWiseSplitMemory.Values.OrderBy(o => o.SplitIDcol).ToList())
                        {
                            AllocationReportModel id = new AllocationReportModel();
                            id.SplitInstructionID = item.SplitInstructionID;
                            if (item.SplitInstructionID == 0) id.SplitInstructionID = Convert.ToInt32(item.SplitIDcol);
                            if (MainWindowVM.GetInstance.InstructionMemory != null && MainWindowVM.GetInstance.InstructionMemory.Count > 0)
                            {
                                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(Convert.ToInt32(id.SplitInstructionID)))
                                {
                                    id.SplitQuantity = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].Quantity.ToString();
                                    id.SplitTradedQuantity = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].TradedQuantity.ToString();
                                    id.BuySell = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].BuyOrSell;
                                    id.ScripId = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].ScripID;
                                    id.InstUserName = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].InstShortName.ToString();
                                    // DealerName is filled from the instruction's MemberName, and
                                    // InstUserName from InstShortName.
                                    id.DealerName = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].MemberName.ToString();
                                }

                                else if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null)
                                {
                                    if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(Convert.ToInt32(id.SplitInstructionID)))
                                    {
                                        id.SplitQuantity = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].Quantity.ToString();
                                        id.SplitTradedQuantity = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].TradedQuantity.ToString();
                                        id.BuySell = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].BuyOrSell;
                                        id.ScripId = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].ScripID;
                                        id.InstUserName = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].InstShortName.ToString();
                                        id.DealerName = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].MemberName.ToString();
                                    }
                                }

                                id.AssignedQuantity = item.Assignedqty;
                                id.SchemeName = item.SchemeName;
                                AllocationReportList.Add(id);
                            }
                            else if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null)
                            {
                                if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(Convert.ToInt32(id.SplitInstructionID)))
                                {
                                    id.SplitQuantity = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].Quantity.ToString();
                                    id.SplitTradedQuantity = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].TradedQuantity.ToString();
                                    id.BuySell = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].BuyOrSell;
                                    id.ScripId = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].ScripID;
                                    id.InstUserName = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].InstShortName.ToString();
                                    id.DealerName = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[Convert.ToInt32(id.SplitInstructionID)].MemberName.ToString();
                                }
                                id.AssignedQuantity = item.Assignedqty;
                                id.SchemeName = item.SchemeName;
                                AllocationReportList.Add(id);
                            }
                        }
                    }

                }

            }
        }
        /// <summary>
        /// Writes the rows currently in AllocationReportList, so an active filter limits the file.
        /// An empty list only shows the cannot-export prompt. Each line joins its fields with
        /// Enumerations.delimiter, and the column order depends on mode and terminal type.
        /// </summary>
        private void OnClickOfExportToExcel()
        {

            if (AllocationReportList.Count == 0)
            {
                System.Windows.MessageBox.Show(Enumerations.CantExport.ToString(), Enumerations.Alert.ToString(), MessageBoxButton.OK, MessageBoxImage.Information);
            }
            else
            {
                StreamWriter writer = null;
                var objsave = new Microsoft.Win32.SaveFileDialog();
                // The start folder is the directory part of ExportExcelPath resolved against the
                // process's current directory; Path.Combine with a single argument returns it
                // unchanged. The folder is created when missing so the dialog can open there.
                objsave.InitialDirectory = System.IO.Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Enumerations.ExportExcelPath.ToString()))));
                if (!Directory.Exists(objsave.InitialDirectory)) Directory.CreateDirectory(objsave.InitialDirectory);
                objsave.DefaultExt = Enumerations.csv.ToString();
                objsave.Filter = Enumerations.ExcelFiles.ToString();
                // GetValueOrDefault turns a cancelled dialog result, false or null, into false,
                // and then nothing is written.
                if (objsave.ShowDialog().GetValueOrDefault())
                {
                    try
                    {
                        if (ParentID == true)
                        {
                            // The writer opens with append set to false, so an existing file of
                            // that name is replaced. Encoding.UTF8 makes StreamWriter write a
                            // byte-order mark first.
                            writer = new StreamWriter(objsave.FileName, false, System.Text.Encoding.UTF8);
                            writer.Write(Enumerations.ParentID.ToString() + Enumerations.delimiter.ToString() + Enumerations.ParentQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.ParentTradedQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.SchemeName.ToString() + Enumerations.delimiter.ToString() + Enumerations.ScripName.ToString() + Enumerations.delimiter.ToString() + Enumerations.AllocationQty.ToString() + Enumerations.delimiter.ToString() + Enumerations.BuySell.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitTotalAssignedQty.ToString());
                            writer.Write(writer.NewLine);
                            foreach (var item in AllocationReportList)
                            {
                                // Parent rows are written in header order: parent ID, quantities,
                                // scheme, scrip, allocation quantity, side and split-assigned
                                // total. Values are concatenated as they are, with no quoting.
                                writer.Write(item.ParentInstructionID.ToString() + Enumerations.delimiter.ToString() + item.ParentQuantity + Enumerations.delimiter.ToString() + item.ParentTradedQuantity.ToString() + Enumerations.delimiter.ToString() + item.SchemeName + Enumerations.delimiter.ToString() + item.ScripId + Enumerations.delimiter.ToString() + item.AllocationQuantity + Enumerations.delimiter.ToString() + item.BuySell + Enumerations.delimiter.ToString() + item.SplitTotalAssignedQuantity);
                                writer.Write(writer.NewLine);
                            }
                        }
                        else if (SplitID == true)
                        {
                            // The institution-terminal split export carries member and trader
                            // names before the side column. The other terminal type writes
                            // institution user and dealer names after the side column instead.
                            if (UserSettings.GETInstance.IsInstTerminal)
                            {
                                writer = new StreamWriter(objsave.FileName, false, System.Text.Encoding.UTF8);
                                writer.Write(Enumerations.SchemeName.ToString() + Enumerations.delimiter.ToString() + Enumerations.ScripName.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitID.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitTradedQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.AssignedQty.ToString() + Enumerations.delimiter.ToString() + Enumerations.MemberName.ToString() + Enumerations.delimiter.ToString() + Enumerations.TraderName.ToString() + Enumerations.delimiter.ToString() + Enumerations.BuySell.ToString());
                                writer.Write(writer.NewLine);
                                foreach (var item in AllocationReportList)
                                {
                                    writer.Write(item.SchemeName + Enumerations.delimiter.ToString() + item.ScripId + Enumerations.delimiter.ToString() + item.SplitInstructionID.ToString() + Enumerations.delimiter.ToString() + item.SplitQuantity + Enumerations.delimiter.ToString() + item.SplitTradedQuantity + Enumerations.delimiter.ToString() + item.AssignedQuantity + Enumerations.delimiter.ToString() + item.MemberName + Enumerations.delimiter.ToString() + item.TraderName + Enumerations.delimiter.ToString() + item.BuySell);
                                    writer.Write(writer.NewLine);
                                }
                            }
                            else
                            {
                                writer = new StreamWriter(objsave.FileName, false, System.Text.Encoding.UTF8);
                                writer.Write(Enumerations.SchemeName.ToString() + Enumerations.delimiter.ToString() + Enumerations.ScripName.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitID.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.SplitTradedQuantity.ToString() + Enumerations.delimiter.ToString() + Enumerations.AssignedQty.ToString() + Enumerations.delimiter.ToString() + Enumerations.BuySell.ToString() + Enumerations.delimiter.ToString() + Enumerations.InstUserName.ToString() + Enumerations.delimiter.ToString() + Enumerations.DealerName.ToString());
                                writer.Write(writer.NewLine);
                                foreach (var item in AllocationReportList)
                                {
                                    writer.Write(item.SchemeName + Enumerations.delimiter.ToString() + item.ScripId + Enumerations.delimiter.ToString() + item.SplitInstructionID.ToString() + Enumerations.delimiter.ToString() + item.SplitQuantity + Enumerations.delimiter.ToString() + item.SplitTradedQuantity + Enumerations.delimiter.ToString() + item.AssignedQuantity + Enumerations.delimiter.ToString() + item.BuySell + Enumerations.delimiter.ToString() + item.InstUserName + Enumerations.delimiter.ToString() + item.DealerName);
                                    writer.Write(writer.NewLine);
                                }
                            }
                        }
                        // The success prompt is shown while the writer is still open. The file is
                        // flushed and closed in finally, after the prompt is dismissed.
                        System.Windows.MessageBox.Show(Enumerations.ExcelExport.ToString() + objsave.FileName.ToString(), Enumerations.Alert.ToString(), MessageBoxButton.OK, MessageBoxImage.Information);

                    }
                    catch (IOException ex)
                    {
                        ExceptionUtility.LogError(ex, -1, Enumerations.AllocationReport.ToString());
                        System.Windows.MessageBox.Show(Enumerations.ExportMsg.ToString(), Enumerations.Error.ToString(), MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    catch (UnauthorizedAccessException ex)
                    {
                        ExceptionUtility.LogError(ex, -1, Enumerations.AllocationReport.ToString());
                        System.Windows.MessageBox.Show(Enumerations.ExportMsg.ToString(), Enumerations.Error.ToString(), MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    finally
                    {
                        // writer stays null when no file was opened, for instance when the
                        // StreamWriter constructor threw. Flush and Close therefore run only on an
                        // opened writer.
                        if (writer != null)
                        {
                            writer.Flush();
                            writer.Close();
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Hides the window rather than closing it, so the same window and static view model return
        /// on the next open. An owner window, if there is one, is re-enabled, focused and
        /// activated. The window is then removed from the window dictionary by name, and focus goes
        /// back to the main window.
        /// </summary>
        private void CloseWindowOnEsc()
        {
            objallocationreport = Application.Current.Windows.OfType<AllocationReport>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(objallocationreport);
            if (objallocationreport.Owner != null)
            {
                objallocationreport.Owner.IsEnabled = true;
                objallocationreport.Owner.Focus();
                objallocationreport.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(objallocationreport?.Name);
            objallocationreport?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        /// <summary>
        /// Sets three of the static visibility strings, all the same way: to the name of
        /// Enumerations.Visible on an institution terminal and to that of Enumerations.Hidden
        /// elsewhere.
        /// </summary>
        public void VisibilitySet()
        {
            if (UserSettings.GETInstance.IsInstTerminal)
            {
                ParentIDVisibility = Enumerations.Visible.ToString();
                SplitIDVisibility = Enumerations.Visible.ToString();
                Groupboxvisibility = Enumerations.Visible.ToString();
            }
            else
            {
                ParentIDVisibility = Enumerations.Hidden.ToString();
                SplitIDVisibility = Enumerations.Hidden.ToString();
                Groupboxvisibility = Enumerations.Hidden.ToString();
            }
        }
        /// <summary>
        /// Parses as Int32, so digit strings outside the int range, such as 3000000000, count as
        /// non-numeric and are then matched as plain scrip text.
        /// </summary>
        private bool IsNumeric(string value)
        {
            int parsedInt = 0;
            bool isNumeric = Int32.TryParse(value, out parsedInt);
            return isNumeric;
        }

        /// <summary>
        /// Called from the FiveLakhChk setter; it only reapplies the filters.
        /// </summary>
        private void Window_Closing_Reject()
        {
            PndFltInst();
        }

        /// <summary>
        /// Returns the status from ApplyFilters, or false after logging if ApplyFilters throws.
        /// </summary>
        bool PndFltInst()
        {
            bool status = false;
            try
            {
                status = ApplyFilters();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Enumerations.AllocationReport.ToString());
            }
            return status;
        }
        /// <summary>
        /// Rebuilds rows from the shared dictionaries and keeps those matching every non-empty
        /// filter; empty text and ID 0 mean no filter for that field. Returns true once a mode
        /// branch has refilled the list, and false when neither mode is set or an exception was
        /// logged. Parsing and row building happen before AllocationReportList.Clear, so a failure
        /// there leaves the earlier rows on screen.
        /// </summary>
        bool ApplyFilters()
        {
            bool status = false;
            try
            {
                string PndFltScrip = string.Empty;
                int PndFltparentId = 0, PndFltsplitId = 0;
                string PndFlttraderName = string.Empty, Pndfltmembername = string.Empty;
                string PndFltinstuserName = string.Empty, PndFltdealerName = string.Empty;
                string PndFltschemeName = string.Empty;
                long ScripKey = 0;
                bool isScrip = false;

                // Numeric scrip text is treated as a code and, when it is found in
                // objScripMasterDictAll, replaced by that scrip's ScripId, so rows are compared by
                // ScripId. With FiveLakhChk set, codes below 100000 get 500000 added: typing 1234
                // looks up 501234, while 512345 is looked up unchanged. Codes not in the
                // dictionary stay as the typed digits.
                if (!string.IsNullOrEmpty(ScripCodeFilterTxt))
                {
                    PndFltScrip = ScripCodeFilterTxt.Trim().ToUpper();

                    isScrip = IsNumeric(PndFltScrip);
                    if (isScrip == true)
                    {
                        ScripKey = Convert.ToInt64(PndFltScrip);
                        if (FiveLakhChk)
                        {
                            if (ScripKey < 100000)
                                ScripKey = ScripKey + 500000;
                        }
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(ScripKey))
                            PndFltScrip = MasterSharedMemory.objScripMasterDictAll[ScripKey].ScripId;
                    }
                }

                // ID filters go through Convert.ToInt32, so text such as 12a throws
                // FormatException. The catch below logs it, false is returned and the grid keeps
                // its earlier rows. Entering 0 is the same as no filter.
                if (!string.IsNullOrEmpty(ParentIDFilterTxt))
                    PndFltparentId = Convert.ToInt32(ParentIDFilterTxt);
                if (!string.IsNullOrEmpty(SplitIDFilterTxt))
                    PndFltsplitId = Convert.ToInt32(SplitIDFilterTxt);
                if (!string.IsNullOrEmpty(TraderNameFilterTxt))
                    PndFlttraderName = TraderNameFilterTxt.Trim().ToUpper();
                if (!string.IsNullOrEmpty(MemberNameFilterTxt))
                    Pndfltmembername = MemberNameFilterTxt.Trim().ToUpper();
                if (!string.IsNullOrEmpty(SchemeNameFilterTxt))
                    PndFltschemeName = SchemeNameFilterTxt.Trim().ToUpper();
                if (!string.IsNullOrEmpty(InstUserNameFilterTxt))
                    PndFltinstuserName = InstUserNameFilterTxt.Trim().ToUpper();
                if (!string.IsNullOrEmpty(DealerNameFilterTxt))
                    PndFltdealerName = DealerNameFilterTxt.Trim().ToUpper();

                // Parent mode builds rows like UpdateDatagrid but without its institution-terminal
                // check, so a filter pass can show parent rows on any terminal. Only the scrip,
                // parent ID and scheme name filters apply here.
                if (ParentID == true)
                {
                    ObservableCollection<AllocationReportModel> PndFltInstruction = new ObservableCollection<AllocationReportModel>();
                    foreach (var item in ParentInstructionVM.SchemeWiseParentMemory.Values.OrderBy(o => o.SchemeName).Where(o => o.Submitted == Enumerations.TRUE.ToString()).ToList())
                    {
                        AllocationReportModel a = new AllocationReportModel();
                        a.ParentInstructionID = item.ParentInstructionID;
                        // As in UpdateDatagrid, a parent ID missing from ParentInstructionMemory
                        // leaves the row with the model's default quantities, side and scrip.
                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(item.ParentInstructionID))
                        {
                            a.ParentQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].Quantity;
                            a.ParentTradedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].TradedQuantity;
                            a.BuySell = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].BuyOrSell;
                            a.ScripId = MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].ScripID;
                        }
                        a.AllocationQuantity = item.AbsoluteQuantity;
                        a.SchemeName = item.SchemeName;
                        a.SplitTotalAssignedQuantity = item.SchemewiseSplitAssignedQuantity.ToString();
                        PndFltInstruction.Add(a);
                    }
                    // The query is deferred but runs over the local PndFltInstruction, so clearing
                    // AllocationReportList first does not empty its source. The query is evaluated
                    // after the clear, when Any and the loop enumerate it.
                    IEnumerable<AllocationReportModel> PndFltlist = PndFltInstruction.OrderBy(o => o.SchemeName).Where(a => (PndFltScrip != string.Empty ? a.ScripId?.Trim().ToUpper() == PndFltScrip : true) && (PndFltparentId != 0 ? a.ParentInstructionID == PndFltparentId : true) && (PndFltschemeName != string.Empty ? a.SchemeName.Trim().ToUpper() == PndFltschemeName : true));
                    AllocationReportList.Clear();
                    if (PndFltlist != null && PndFltlist.Any())
                    {
                        foreach (var item in PndFltlist)
                        {
                            AllocationReportList.Add(item);
                        }
                    }
                    status = true;
                }
                else if (SplitID == true)
                {
                    // On an institution terminal, SplitInstructionMemory is indexed without
                    // UpdateDatagrid's ContainsKey check. One split ID absent there throws
                    // KeyNotFoundException, the catch logs it, and the whole pass ends with the
                    // old rows still shown.
                    if (UserSettings.GETInstance.IsInstTerminal)
                    {

                        ObservableCollection<AllocationReportModel> PndFltAllocation = new ObservableCollection<AllocationReportModel>();
                        foreach (var item in SplitInstructionVM.SchemeWiseSplitMemory.Values.OrderBy(o => o.SplitIDcol).ToList())
                        {
                            AllocationReportModel ar = new AllocationReportModel();
                            ar.SplitInstructionID = item.SplitInstructionID;
                            if (item.SplitInstructionID == 0) ar.SplitInstructionID = Convert.ToInt32(item.SplitIDcol);
                            ar.SplitQuantity = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].SplitQuantity.ToString();
                            ar.SplitTradedQuantity = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].SplitTradedQuantity.ToString();
                            ar.AssignedQuantity = item.Assignedqty;
                            ar.BuySell = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].BuyOrSell;
                            ar.ScripId = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].ScripID;
                            ar.MemberName = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].MemberName;
                            ar.TraderName = MainWindowVM.GetInstance.SplitInstructionMemory[Convert.ToInt32(ar.SplitInstructionID)].TraderName;
                            ar.SchemeName = item.SchemeName;
                            PndFltAllocation.Add(ar);
                        }
                        // Applies the scrip, split ID, trader, scheme and member filters; the
                        // institution user and dealer filters are ignored on this terminal type.
                        // Both sides are trimmed and upper-cased, so names must match exactly
                        // apart from case and outer spaces.
                        IEnumerable<AllocationReportModel> PndFltlist = PndFltAllocation.Where(a => (PndFltScrip != string.Empty ? a.ScripId.Trim().ToUpper() == PndFltScrip : true) && (PndFltsplitId != 0 ? a.SplitInstructionID == Convert.ToInt32(SplitIDFilterTxt) : true) && (PndFlttraderName != string.Empty ? a.TraderName.Trim().ToUpper() == PndFlttraderName : true) && (PndFltschemeName != string.Empty ? a.SchemeName.Trim().ToUpper() == PndFltschemeName : true) && (Pndfltmembername != string.Empty ? a.MemberName.Trim().ToUpper() == Pndfltmembername : true));
                        AllocationReportList.Clear();
                        if (PndFltlist != null && PndFltlist.Any())
                        {
                            foreach (var item in PndFltlist)
                            {
                                AllocationReportList.Add(item);
                            }
                        }
                        status = true;
                    }
                    else
                    {
                        // Other terminals read only InstructionMemory here, with none of
                        // UpdateDatagrid's fallback to AcknowledgeInstructionMemory. Rows are
                        // added only while InstructionMemory is non-null and non-empty, so an
                        // empty memory yields an empty list. An ID missing from it still gives a
                        // row, but without assigned quantity, side or scrip.
                        ObservableCollection<AllocationReportModel> PndFltAllocation = new ObservableCollection<AllocationReportModel>();
                        foreach (var item in SplitInstructionVM.SchemeWiseSplitMemory.Values.OrderBy(o => o.SplitIDcol).ToList())
                        {
                            AllocationReportModel id = new AllocationReportModel();
                            id.SplitInstructionID = item.SplitInstructionID;
                            if (item.SplitInstructionID == 0) id.SplitInstructionID = Convert.ToInt32(item.SplitIDcol);
                            if (MainWindowVM.GetInstance.InstructionMemory != null && MainWindowVM.GetInstance.InstructionMemory.Count > 0)
                            {
                                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(Convert.ToInt32(id.SplitInstructionID)))
                                {
                                    id.SplitQuantity = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].Quantity.ToString();
                                    id.SplitTradedQuantity = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].TradedQuantity.ToString();
                                    id.AssignedQuantity = item.Assignedqty;
                                    id.BuySell = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].BuyOrSell;
                                    id.ScripId = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].ScripID;
                                    id.InstUserName = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].InstShortName.ToString();
                                    id.DealerName = MainWindowVM.GetInstance.InstructionMemory[Convert.ToInt32(id.SplitInstructionID)].MemberName.ToString();
                                }
                                id.SchemeName = item.SchemeName;
                                PndFltAllocation.Add(id);
                            }
                        }
                        // Applies the scrip, split ID, scheme, institution user and dealer
                        // filters; the trader and member filters do not apply on this terminal
                        // type. The null-conditional calls make a row with no scrip or name fail a
                        // non-empty filter rather than throw.
                        IEnumerable<AllocationReportModel> PndFltlist = PndFltAllocation.Where(a => (PndFltScrip != string.Empty ? a.ScripId?.Trim().ToUpper() == PndFltScrip : true) && (PndFltsplitId != 0 ? a.SplitInstructionID == PndFltsplitId : true) && (PndFltschemeName != string.Empty ? a.SchemeName.Trim().ToUpper() == PndFltschemeName : true) && (PndFltinstuserName != string.Empty ? a.InstUserName?.Trim().ToUpper() == PndFltinstuserName : true) && (PndFltdealerName != string.Empty ? a.DealerName?.Trim().ToUpper() == PndFltdealerName : true));
                        AllocationReportList.Clear();
                        if (PndFltlist != null && PndFltlist.Any())
                        {
                            foreach (var item in PndFltlist)
                            {
                                AllocationReportList.Add(item);
                            }
                        }
                        status = true;
                    }

                    // Recorded only after a split-mode pass gets this far. Parent mode and failed
                    // passes leave these copies unchanged.
                    PrevPndFltScrip = PndFltScrip;
                    PrevPndFltparentId = PndFltparentId;
                    PrevPndFltsplitId = PndFltsplitId;
                    PrevPndFlttraderName = PndFlttraderName;
                    PrevPndFltmemberName = Pndfltmembername;
                    PrevPndFltschemeName = PndFltschemeName;
                    PrevPndFltinstuserName = PndFltinstuserName;
                    PrevPndFltdealerName = PndFltdealerName;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Enumerations.AllocationReport.ToString());
            }
            return status;
        }
    }
}
