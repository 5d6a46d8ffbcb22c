/*
 * Builds an institution summary report from the split-instruction memory held by the main window
 * view model, through one shared view model behind a report window. Accepted and AR instructions
 * go into SummaryReportDict under a dealer, member, scrip and account key. As each is added, its
 * value and two grouping keys are written onto it, and the distinct scrip-wise and scheme-wise
 * keys are collected. A refresh clears everything, reloads from memory and fills DataDisplayColl
 * with one row per entry or one summed row per scrip-wise or scheme-wise key, depending on the
 * chosen filter. The static window reference must be set before a refresh does any work, and
 * trader logins get an empty report because loading is skipped for them.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Common;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Institution
{
    class InstSummaryReportVM : BaseViewModel
    {
        #region Constructor

        /// <summary>
        /// Created on the first GetInstance read and reused afterwards, so the dictionary and key
        /// lists persist between openings of the report window.
        /// </summary>
        private static InstSummaryReportVM _getinstance;
        /// <summary>
        /// Order matters: PopulateFilterOptions adds these names in declaration order, and
        /// OnRefreshBtnClick switches on the resulting index, so 0 is the per-entry view, 1
        /// scrip-wise and 2 scheme-wise.
        /// </summary>
        public enum ReportFilter
        {
            Scrip_Scheme_Wise,
            Scrip_Wise,
            Scheme_Wise
        }

        #endregion

        #region Variables
        
        private bool _btnRefreshEnable = true;
        /// <summary>
        /// Index into FilterOptions of the chosen view; OnRefreshBtnClick reads it to decide how
        /// the grid rows are built.
        /// </summary>
        private int _SelectedView_i;
        private string _SelectedFilter;
        
        private List<string> _FilterOptions;
        /// <summary>
        /// Distinct dealer+member+scrip keys in the order AddtoDictionary first meets them; each
        /// becomes one summed row in the scrip-wise view.
        /// </summary>
        private List<string> _ScripWiseKeyList;
        /// <summary>
        /// Distinct dealer+member+account keys in first-seen order; each becomes one summed row in
        /// the scheme-wise view.
        /// </summary>
        private List<string> _SchemeWiseList;
        /// <summary>
        /// Keyed by GetSummaryReportKey, so only the first split instruction met for a given
        /// dealer, member, scrip and account is kept.
        /// </summary>
        private Dictionary<string, MainInstructionModel> _SummaryReportDict = new Dictionary<string, MainInstructionModel>();
        /// <summary>
        /// Rows bound to the report grid, rebuilt by each refresh from new models rather than the
        /// entries held in SummaryReportDict.
        /// </summary>
        private ObservableCollection<MainInstructionModel> _DataDisplayColl=new ObservableCollection<MainInstructionModel>();
       #endregion

        #region StaticMemberDeclarations

        /// <summary>
        /// The report window; while it is null OnRefreshBtnClick returns at once, so it has to be
        /// assigned before refreshes do anything. Its two column references get their visibility
        /// switched per view.
        /// </summary>
        public static InstSummaryInstructionReport objSummaryReport = null;
        /// <summary>
        /// Set to true by the constructor when the login role matches Trader ignoring case; while
        /// true, LoadDictfromMemory loads nothing.
        /// </summary>
        public static bool IsTraderlogin = false;

        #endregion

        #region Properties

        public RelayCommand CloseWindowsOnEscape
        {
            get { return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => CloseWindowsOnEscape_Click())); }
        }

        public RelayCommand RefreshClick
        {
            get { return _RefreshClick ?? (_RefreshClick = new RelayCommand(e => OnRefreshBtnClick())); }
        }

        public static InstSummaryReportVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new InstSummaryReportVM();
                }
                return _getinstance;
            }
        }

        public int SelectedView_i { get => _SelectedView_i; set { _SelectedView_i = value; NotifyPropertyChanged("SelectedView_i"); } }
        public bool btnRefreshEnable
        {
            get { return _btnRefreshEnable; }
            set
            {
                _btnRefreshEnable = value;
                NotifyPropertyChanged("btnRefreshEnable");
            }
        }
        public string SelectedFilter
        {
            get => _SelectedFilter;
            set 
            {
                // The old value is kept so that a refresh runs only when the filter actually
                // changes; setting the same name again just re-picks the view index.
                string OldFilter = _SelectedFilter;
                _SelectedFilter = value; 
                NotifyPropertyChanged("SelectedFilter");
                //for changing the view combobox
                int inDex = FilterOptions.FindIndex(x => x == value);
                // A name not found in FilterOptions falls back to view 0, the per-entry view.
                // SelectedView_i is set before the refresh below, so the refresh builds the new
                // view.
                if (inDex != -1)
                    this.SelectedView_i = inDex;
                else
                    this.SelectedView_i = 0;

                if (OldFilter != value)
                    OnRefreshBtnClick();
            }
        }
        public List<string> FilterOptions { get => _FilterOptions; set => _FilterOptions = value; }
        public Dictionary<string, MainInstructionModel> SummaryReportDict { get => _SummaryReportDict; set => _SummaryReportDict = value; }
        public ObservableCollection<MainInstructionModel> DataDisplayColl { get => _DataDisplayColl; set => _DataDisplayColl = value; }
        public List<string> ScripWiseKeyList { get => _ScripWiseKeyList; set => _ScripWiseKeyList = value; }
        public List<string> SchemeWiseKeyList { get => _SchemeWiseList; set => _SchemeWiseList = value; }

        #endregion
        #region privateVariables

        /// <summary>
        /// Divisor that turns Value_d into the displayed Value. It is LakhInPaise divided by 100
        /// with integer division, so any remainder is dropped; if it came out 0, the double
        /// division would give infinity or NaN rather than throw.
        /// </summary>
        public static uint ValueCr = UtilityLoginDetails.GETInstance.LakhInPaise / 100u;

        private RelayCommand _CloseWindowsOnEscape;
        private RelayCommand _RefreshClick;
        #endregion

        #region Constructor

        public InstSummaryReportVM()
        {
            // Both sides are lowercased before comparing; a null role leaves IsTraderlogin as it
            // was.
            if (UtilityLoginDetails.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
                IsTraderlogin = true;

            // Order matters: setting SelectedFilter inside PopulateFilterOptions triggers a
            // refresh, which returns early while no report window is set. The key lists are
            // created next and must exist before LoadDictfromMemory adds keys to them.
            PopulateFilterOptions();
            CreateFilterLists();
            LoadDictfromMemory();
        }

        #endregion

        #region MethodDeclarations
        
        void PopulateFilterOptions()
        {
            FilterOptions = new List<string>();
            FilterOptions.Add(ReportFilter.Scrip_Scheme_Wise.ToString());
            FilterOptions.Add(ReportFilter.Scrip_Wise.ToString());
            FilterOptions.Add(ReportFilter.Scheme_Wise.ToString());

            this.SelectedFilter = FilterOptions[0];
        }

        void CreateFilterLists()
        {
            ScripWiseKeyList = new List<string>();
            SchemeWiseKeyList = new List<string>();
        }

        public void LoadDictfromMemory()
        {
            // For a trader login nothing is added, so the report stays empty.
            if (!IsTraderlogin)
            {
                foreach (MainInstructionModel data in MainWindowVM.GetInstance.SplitInstructionMemory.Values)//Split Instructionwise need to be sent to BRoker
                {
                    // Only Accepted and AR instructions are considered; AddtoDictionary repeats
                    // the same check.
                    if (data.InstructionStatus == InstructionStatus.Accepted || data.InstructionStatus == InstructionStatus.AR)//just to come out of Audtrail in SummaryReport
                    {
                        string PresentkeyPresent = GetSummaryReportKey(data);
                        // Duplicate keys are skipped, so the first instruction found for a key
                        // wins and later ones with the same dealer, member, scrip and account are
                        // left out of every total.
                        if (!SummaryReportDict.ContainsKey(PresentkeyPresent))
                        {
                            AddtoDictionary(data, PresentkeyPresent);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Writes the value, dealer name and grouping keys onto the instruction and stores it. Only
        /// A and U audit flags get through, so D entries never reach the report even though
        /// SelectQuantity handles them.
        /// </summary>
        void AddtoDictionary(MainInstructionModel SplitMemory, string DictKey)
        {
            if (SplitMemory.InstructionStatus == InstructionStatus.Accepted || SplitMemory.InstructionStatus == InstructionStatus.AR)//just to come out of Audtrail in SummaryReport
            {
                if (SplitMemory.AUDFlag == "A" || SplitMemory.AUDFlag == "U")
                {
                    // Dealer lookup key packs member and trader into one int; for example, member
                    // 12 and trader 34 give 12*10000+34 = 120034.
                    int dkey = SplitMemory.InstMember * 10000 + SplitMemory.InstTrader;
                    // Quantity from SelectQuantity with AddInvoked true, times ConditionPriceSort,
                    // computed in decimal and then converted; for example, 150 at 200 gives 30000.
                    SplitMemory.Value_d = Convert.ToDouble(SelectQuantity(SplitMemory, true) * SplitMemory.ConditionPriceSort);
                    SplitMemory.Value = Convert.ToString(SplitMemory.Value_d/ValueCr);//converted into CR

                    // DealerMemory is indexed directly, so an entry for dkey is expected to exist.
                    SplitMemory.DealerName = MainWindowVM.GetInstance.DealerMemory[dkey].DealerName;

                    if (ScripWiseKeyList != null)
                    {
                        // The grouping key is written onto the instruction itself;
                        // OnRefreshBtnClick later matches entries to this list by that field.
                        string keyToCompare = SplitMemory.DealerId.ToString() + SplitMemory.MemberID.ToString() + SplitMemory.ScripID;
                        SplitMemory.FilterScripWiseKey = keyToCompare;
                        // Contains keeps the list distinct in first-seen order.
                        if (!ScripWiseKeyList.Contains(keyToCompare))
                            ScripWiseKeyList.Add(keyToCompare);
                    }
                    if (SchemeWiseKeyList != null)
                    {
                        string keyToCompare = SplitMemory.DealerId.ToString() + SplitMemory.MemberID.ToString() + SplitMemory.Account;
                        SplitMemory.FilterSchemeWiseKey = keyToCompare;
                        if (!SchemeWiseKeyList.Contains(keyToCompare))
                            SchemeWiseKeyList.Add(keyToCompare);
                    }

                    // The only caller has already checked that the key is absent, so Add does not
                    // meet a duplicate.
                    SummaryReportDict.Add(DictKey, SplitMemory);

                }
            }
        }

        /// <summary>
        /// Picks the quantity to value from the audit flag; any flag other than A, U or D yields 0.
        /// Only the AddInvoked true path is used in this file.
        /// </summary>
        decimal SelectQuantity(MainInstructionModel SplitData, bool AddInvoked)
        {
            decimal tmpqty = default(decimal);
            switch (SplitData.AUDFlag)
            {
                case "A":
                    tmpqty = SplitData.SplitQuantitySort;
                    break;

                case "U":
                    // For an AR update the incremental quantity is added on, for example split 100
                    // plus incremental 50 gives 150; any other status uses the split quantity
                    // alone.
                    if (AddInvoked)
                    {
                        if (SplitData.InstructionStatus == InstructionStatus.AR)
                        {
                            tmpqty = SplitData.SplitQuantitySort + SplitData.SplitIncreamentalQuantitySort;
                        }
                        else
                        {
                            tmpqty = SplitData.SplitQuantitySort;
                        }
                    }
                    else
                    {
                        // Without AddInvoked, a nonzero incremental quantity replaces the split
                        // quantity instead of adding to it.
                        if (SplitData.SplitIncreamentalQuantitySort == 0)
                            tmpqty = SplitData.SplitQuantitySort;
                        else
                            tmpqty = SplitData.SplitIncreamentalQuantitySort;
                    }
                    break;

                case "D":
                    // Deletes prefer the accepted quantity, then the deleted quantity, and fall
                    // back to the split quantity when both are 0.
                    if (SplitData.AcceptedQuantity != 0)
                        tmpqty = SplitData.AcceptedQuantity;
                    else
                    {
                        if (SplitData.SplitDeletedQuantity != 0)
                            tmpqty = SplitData.SplitDeletedQuantity;
                        else
                            tmpqty = SplitData.SplitQuantitySort;
                    }
                    break;
            }
            return tmpqty;
        }

        String GetSummaryReportKey(MainInstructionModel SplitMemory)
        {
            string key = string.Empty;
            // Parts are joined with no separator; for example, dealer 12, member 345, scrip "500"
            // and account "A1" give "12345500A1".
            key = SplitMemory.DealerId.ToString() + SplitMemory.MemberID.ToString() + SplitMemory.ScripID + SplitMemory.Account;
            return key;
        }
        /// <summary>
        /// Empties the dictionary, the grid rows and both key lists, so a refresh rebuilds all of
        /// them from memory.
        /// </summary>
        private void ClearData()
        {
            SummaryReportDict.Clear();
            DataDisplayColl.Clear();
            ScripWiseKeyList.Clear();
            SchemeWiseKeyList.Clear();
        }


        /// <summary>
        /// Click event for close button on escape, clicking this button just hides the window making it invisible EmdNo:900
        /// </summary>
        public void CloseWindowsOnEscape_Click()
        {
            //To Enable MainWindow once this Window Filter window is opened.--To make sure Mainwindow does not come to foreground once this window is closed.
            if (objSummaryReport.Owner != null)
            {
                // The owner is re-enabled and activated before the report is hidden, so control
                // returns to it instead of it staying disabled.
                objSummaryReport.Owner.IsEnabled = true;
                objSummaryReport.Owner.Focus();
                objSummaryReport.Owner.Activate();//To make mainwindowActive.
            }
            CommonFunctions.RemoveFromWindowsDict(objSummaryReport?.Name);
            // Hidden rather than closed, so the same instance in objSummaryReport can be shown
            // again; its name is removed from the windows dictionary just before.
            objSummaryReport?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        public void OnRefreshBtnClick()
        {
            // Both guards return before the button is disabled, so the button state is untouched
            // when there is nothing to refresh.
            if (objSummaryReport == null) return;
            if ((this.SummaryReportDict == null) || (this.DataDisplayColl == null)) return;

            // Disabled while the rebuild runs and set back at the end of the method.
            btnRefreshEnable = false;
            ClearData();
            // Loading starts from empty, so the report reflects the current split-instruction
            // memory instead of adding to earlier results.
            LoadDictfromMemory();

            //for Amount with charges(Changed here for refreshing report with desired filter)
            double commission = 0;
            // Index follows FilterOptions: 1 is Scrip_Wise, 2 is Scheme_Wise, and 0 or any other
            // value shows each dictionary entry as its own row.
            switch (SelectedView_i)
            {
                case 1:
                    {
                        if (objSummaryReport != null)
                        {
                            // Scrip-wise rows hide the scheme column, since the account copied
                            // below comes only from the group's first entry.
                            objSummaryReport.DataGridCol_ScripId.Visibility = System.Windows.Visibility.Visible;
                            objSummaryReport.DataGridCol_Scheme.Visibility = System.Windows.Visibility.Collapsed;
                        }


                        foreach (string Key in ScripWiseKeyList)
                        {
                            // Each key scans all dictionary values, so the work grows with keys
                            // times entries. ToList never returns null, leaving the Count check as
                            // the real guard.
                            List<MainInstructionModel> localCollection = SummaryReportDict.Values.Where(x => x.FilterScripWiseKey == Key).ToList();
                            if (localCollection != null)
                            {
                                if (localCollection.Count > 0)
                                {
                                    // Reset for each key so a row sums only its own group; for
                                    // example, two entries under one key worth 3000 and 2000 give
                                    // one row with Value_d 5000.
                                    commission = 0;
                                    foreach (MainInstructionModel Data in localCollection)
                                    {
                                        commission += Data.Value_d - 0;
                                    }
                                    MainInstructionModel DataModel = new MainInstructionModel();
                                    // Names, scrip and account come from the group's first entry;
                                    // the rest of the group shares its dealer, member and scrip
                                    // through the key.
                                    DataModel.DealerName = localCollection.ElementAt(0).DealerName;
                                    DataModel.MemberName = localCollection.ElementAt(0).MemberName;
                                    DataModel.ScripID = localCollection.ElementAt(0).ScripID;
                                    DataModel.Account = localCollection.ElementAt(0).Account;
                                    DataModel.Value_d = commission;
                                    // The displayed value is recomputed from the summed Value_d
                                    // rather than from the per-entry Value strings.
                                    DataModel.Value = Convert.ToString(commission / ValueCr);
                                    DataDisplayColl.Add(DataModel);
                                }

                            }
                        }
                        break;
                    }
                case 2:
                    {
                        if (objSummaryReport != null)
                        {
                            // Scheme-wise rows hide the scrip column, since their scrip ID comes
                            // only from the group's first entry.
                            objSummaryReport.DataGridCol_ScripId.Visibility = System.Windows.Visibility.Collapsed;
                            objSummaryReport.DataGridCol_Scheme.Visibility = System.Windows.Visibility.Visible;
                        }
                        foreach (string Key in SchemeWiseKeyList)
                        {
                            // Same summing as the scrip-wise view, grouped instead by dealer,
                            // member and account.
                            List<MainInstructionModel> localCollection = SummaryReportDict.Values.Where(x => x.FilterSchemeWiseKey == Key).ToList();
                            if (localCollection != null)
                            {
                                if (localCollection.Count > 0)
                                {
                                    commission = 0;
                                    foreach (MainInstructionModel Data in localCollection)
                                    {
                                        commission += Data.Value_d - 0;
                                    }
                                    MainInstructionModel DataModel = new MainInstructionModel();
                                    DataModel.DealerName = localCollection.ElementAt(0).DealerName;
                                    DataModel.MemberName = localCollection.ElementAt(0).MemberName;
                                    DataModel.ScripID = localCollection.ElementAt(0).ScripID;
                                    DataModel.Account = localCollection.ElementAt(0).Account;
                                    DataModel.Value_d = commission;
                                    DataModel.Value = Convert.ToString(commission / ValueCr);
                                    DataDisplayColl.Add(DataModel);
                                }

                            }
                        }
                        break;
                    }
                default:
                    {
                        if (objSummaryReport != null)
                        {
                            objSummaryReport.DataGridCol_ScripId.Visibility = System.Windows.Visibility.Visible;
                            objSummaryReport.DataGridCol_Scheme.Visibility = System.Windows.Visibility.Visible;
                        }
                        // One new row per dictionary entry, copying the Value and Value_d already
                        // computed in AddtoDictionary, so no summing happens in this view.
                        foreach (MainInstructionModel DataCollection in SummaryReportDict.Values)
                        {
                            MainInstructionModel DataModel = new MainInstructionModel();
                            if (DataModel != null)
                            {
                                DataModel.DealerName = DataCollection.DealerName;
                                DataModel.MemberName = DataCollection.MemberName;
                                DataModel.ScripID = DataCollection.ScripID;
                                DataModel.Account = DataCollection.Account;
                                DataModel.Value = DataCollection.Value;
                                DataModel.Value_d = DataCollection.Value_d;
                                DataDisplayColl.Add(DataModel);
                            }
                        }
                        break;
                    }
            }
            btnRefreshEnable = true;
        }
        #endregion

    }

}
