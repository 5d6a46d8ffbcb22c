/*
 * Keeps the state behind a basket screen and sends basket requests through the GetDataFromServer
 * event. The screen keeps a list of baskets in BKTList, the scrips of the open basket in
 * objBasketList, and the exchange, market and group choices. Selection setters start work:
 * changing the product sends a basket-list request, and changing the basket id sends a request for
 * that basket's details. Commands build parallel arrays of field names and values. Row fields get
 * a numeric suffix, so ScripName0 and ScripName1 are two rows. RefreshForm parses a reply and,
 * depending on the command echoed in it, rebuilds BKTList, fills objBasketList, or removes a
 * deleted basket.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.View.UserControls;
using RecordSplitter;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// View model bound by the basket view; WPF listens for PropertyChanged, raised with LangTags
    /// names, to refresh its bindings.
    /// </summary>
    public class BasketVM : INotifyPropertyChanged
    {
        #region #1 - Members
        /// <summary>
        /// Shared login and scrip singletons. Every request puts ULD.UserId in its BranchId field,
        /// and mobjUtilityScip supplies the group and scrip tables.
        /// </summary>
        public Utilities.UtilitiesHelper.UtilityLoginDetails ULD = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance;
        public Utilities.UtilitiesHelper.UtilityScript mobjUtilityScip = Utilities.UtilitiesHelper.UtilityScript.GetInstance;
        /// <summary>
        /// Maps each changed scrip's UniqueIdentifier0 to its position in objBasketList. It is
        /// rebuilt on every non-BktMode update in ExUpdate.
        /// </summary>
        public Hashtable ModifyScrip = new Hashtable();
        ObservableCollection<string> _ExchList;
        ObservableCollection<string> _MktList;
        /// <summary>
        /// The methods below read SelectedItems, SelectedIndex, Items and Text directly from
        /// whatever control instances these fields hold. They work on the on-screen state only if
        /// the view has placed its own controls here.
        /// </summary>
        public DataGrid dataGrid = new DataGrid();
        public ComboBox cmbBasketId = new ComboBox();
        public ListBox lstScripbox = new ListBox();

        /// <summary>
        /// Every call in this class passes LangTags.CURLServlet as both the servlet and the last
        /// argument. The returned string is discarded everywhere except ExVMDeleteBktScrip.
        /// Invoking the event with no subscriber throws NullReferenceException, so a handler must
        /// be attached before any request method runs.
        /// </summary>
        public delegate string GetDataFrmSrv(string pstrServlet, string[] pstrParameters, string[] pstrValues, string BasketList);
        [field: NonSerialized]
        public event GetDataFrmSrv GetDataFromServer;
        /// <summary>
        /// Starts with an empty delegate, so NotifyStaticPropertyChanged can invoke it without a
        /// null check even when nothing is subscribed.
        /// </summary>
        [field: NonSerialized]
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// The default empty name is the PropertyChangedEventArgs convention for "all properties
        /// changed".
        /// </summary>
        private void NotifyPropertyChanged(String info = "")
        { if (PropertyChanged != null) PropertyChanged(this, new PropertyChangedEventArgs(info)); }

        /// <summary>
        /// Empties the collections in place instead of replacing them, so anything bound to these
        /// same instances sees the clear. Scriptbl is never created in this class, so it must have
        /// been assigned before this runs.
        /// </summary>
        public void CleanUp()
        {
            BKTList.Clear(); PrdList.Clear();
            Scriptbl.Clear();
            objBasketList.Clear();
        }

        public DataGrid Bktdatagrid
        {
            get { return dataGrid; }
            set { dataGrid = value; }
        }

        /// <summary>
        /// Selects the branch in ExUpdate. When true, the combo text is saved as a new basket built
        /// from every row. When false, the changed rows of an existing basket are sent.
        /// </summary>
        public bool _BktMode;
        public bool BktMode
        {
            get { return _BktMode; }
            set { _BktMode = value; NotifyPropertyChanged(LangTags._BktMode); }
        }

        public ObservableCollection<string> ExchList
        {
            get { return _ExchList; }
            set
            {
                _ExchList = value;
                NotifyPropertyChanged(LangTags._ExchList);
            }
        }

        public ObservableCollection<string> MktList
        {
            get { return _MktList; }
            set
            {
                _MktList = value;
                NotifyPropertyChanged(LangTags._MktList);
            }
        }

        private string[] _GrpList;
        public string[] GrpList
        {
            get { return _GrpList; }
            set
            {
                _GrpList = value;
                NotifyPropertyChanged(LangTags._GrpList);
            }
        }

        private Color _ThemeBrushColor;
        public System.Windows.Media.Color ThemeBrushColor
        {
            get { return _ThemeBrushColor; }
            set
            {
                _ThemeBrushColor = value;
                NotifyPropertyChanged(LangTags._ThemeBrushColor);
            }
        }

        private Brush _ThemeFontBrush;
        public Brush ThemeFontBrush
        {
            get { return _ThemeFontBrush; }
            set
            {
                _ThemeFontBrush = value;
                NotifyPropertyChanged(LangTags._ThemeFontBrush);
            }
        }

        private Brush _ThemeBrush;
        public Brush ThemeBrush
        {
            get { return _ThemeBrush; }
            set
            {
                _ThemeBrush = value;
                NotifyPropertyChanged(LangTags._ThemeBrush);
            }
        }
        #endregion

        #region #2 - Constructor
        /// <summary>
        /// The order matters. MktList and ExchList must exist before VMExchSelectionChngd is set,
        /// because that setter calls OnExchangeSelectionChange, which clears and refills MktList
        /// and may run GetGroupList.
        /// </summary>
        public BasketVM()
        {
            MktList = new ObservableCollection<string>();
            ExchList = new ObservableCollection<string>();
            PrdList = new ArrayList();
            ExchList.Add(BowConstants.BOWDef.EX_ZALVITRO.ToString());
            ExchList.Add(BowConstants.BOWDef.EX_NSE.ToString());
            // Selects the first exchange so its setter fills the market list and selects a market.
            // If EQContractSelectorUC is still null here, the exception from the visibility
            // updates is caught and logged inside OnExchangeSelectionChange.
            VMExchSelectionChngd = ExchList[0];
            objBasketList = new ObservableCollection<BasketModel>();
            PrdList.Add(LangTags.Cash);
            PrdList.Add(LangTags.FuturePlus);
            BKTList = new DataTable();
        }
        #endregion


        #region #3 - Events
        /// <summary>
        /// Same setter pattern as the other selection properties below. A new non-null value is
        /// stored and announced. Null is stored silently. Setting the current value again does
        /// nothing.
        /// </summary>
        string _VMGrpSelectionChngd;
        public string VMGrpSelectionChngd
        {
            get { return _VMGrpSelectionChngd; }
            set
            {
                if (value != null && _VMGrpSelectionChngd != value)
                {
                    _VMGrpSelectionChngd = value;
                    NotifyPropertyChanged(LangTags._VMGrpSelectionChngd);
                }
                else if (value == null)
                {
                    _VMGrpSelectionChngd = value;
                }
            }
        }

        DataTable _BKTList;
        public DataTable BKTList
        {
            get { return _BKTList; }
            set
            {
                if (_BKTList != value)
                {
                    _BKTList = value;
                    NotifyPropertyChanged(LangTags._BKTList);
                }
            }
        }

        /// <summary>
        /// Id of the basket whose scrips are shown in objBasketList.
        /// </summary>
        string _VMBktIdSelectionChngd;
        public string VMBktIdSelectionChngd
        {
            get { return _VMBktIdSelectionChngd; }
            set
            {
                // Only a real change reaches GetBasketDetails. This is why RefreshForm nulls the
                // backing field before reassigning the same name when it wants a reload.
                if (value != null && _VMBktIdSelectionChngd != value)
                {
                    _VMBktIdSelectionChngd = value;
                    // Fetches the new basket before the change is announced. The scrips arrive
                    // later, through RefreshForm's SLST branch.
                    GetBasketDetails(value);
                    NotifyPropertyChanged(LangTags._VMBktIdSelectionChngd);
                }
                else if (value == null)
                {
                    // Clearing the selection also empties the scrip grid, so no rows from the
                    // previous basket stay visible.
                    _VMBktIdSelectionChngd = value;
                    objBasketList.Clear();
                }
            }
        }

        string _BktIdSelected;
        public string BktIdSelected
        {
            get { return _BktIdSelected; }
            set
            {
                if (value != null && _BktIdSelected != value)
                {
                    _BktIdSelected = value;
                    NotifyPropertyChanged(LangTags._BktIdSelected);
                }
                else if (value == null) _BktIdSelected = value;
            }
        }

        /// <summary>
        /// Fills GrpList for the ZALVITRO equity market. OnExchangeSelectionChange calls it only
        /// for that exchange; otherwise GrpList stays null.
        /// </summary>
        public void GetGroupList()
        {
            if (mobjUtilityScip != null)
            {
                GrpList = mobjUtilityScip.GetDistinctGroup(BowConstants.BOWDef.EX_ZALVITRO_VALUE, BowConstants.BOWDef.MKT_EQUITY_VALUE, true, false);
            }
        }

        /// <summary>
        /// Returns the scrips of one exchange and market, optionally narrowed by a symbol filter.
        /// If nothing matches, or the filter is not GrpFilter, it returns an empty table with the
        /// same schema and table name.
        /// </summary>
        public DataTable GetGroupwiseScrips(int Exchvalue, int Mkt, String txtSymbol, String txtFilter)
        {
            DataRow[] result = null;
            DataTable m_DTSymbol;
            string CollSeriesEqualty = txtSymbol;
            CollSeriesEqualty += LangTags.LikeEnd;
            // The tables are named exchange value, SPACE, market value, SPACE. If no such table
            // exists, IndexOf gives -1 and the indexer below throws.
            int idx = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(Exchvalue.ToString() + LangTags.SPACE + Mkt.ToString() + LangTags.SPACE);
            // Clone copies only the schema, so this is the empty result returned when no rows are
            // selected.
            m_DTSymbol = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[idx].Clone();
            string tableName = m_DTSymbol.TableName;
            // Only LangTags.GrpFilter runs the query. Any other filter value leaves result null
            // and returns the empty clone.
            if (txtFilter == LangTags.GrpFilter)
                result = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[idx].Select(LangTags.SYMBOL + CollSeriesEqualty + LangTags.DESCEND);
           
            if (result != null && result.Length != 0)
            {
                // CopyToDataTable builds a new table with a default name, so the lookup table's
                // name is copied back onto it.
                m_DTSymbol = result.CopyToDataTable();
                m_DTSymbol.TableName = tableName;
            }

            return m_DTSymbol;
        }

        /// <summary>
        /// Asks the server for one basket's scrips. The request carries the basket's member id and
        /// flags from BKTList, the selected product, and LangTags.SLST in the TraderId slot. The
        /// reply's command echo routes it to the SLST branch of RefreshForm.
        /// </summary>
        public void GetBasketDetails(string strBasketNm)
        {
            ArrayList FieldNames = new ArrayList();
            ArrayList FieldValues = new ArrayList();
            int iRecCnt = 0;

            FieldNames.Add(LangTags.BranchId); FieldValues.Add(ULD.UserId.ToString());
            FieldNames.Add(LangTags.MemberId);
            // Single quotes are doubled so the name is a valid DataTable.Select string literal;
            // O'Neil becomes O''Neil. Select returns an empty array, not null, when nothing
            // matches.
            DataRow[] drs = BKTList.Select(LangTags.BktNameFilter + strBasketNm.Replace("'", "''") + LangTags.DESCEND);
            if (drs == null) return;
            // Column 1 of a BKTList row holds the member id and column 5 holds the flags. This
            // order comes from the header record RefreshForm used to build the table.
            string mbrId = (string)drs[0].ItemArray[1];
            FieldValues.Add(mbrId);
            FieldNames.Add(LangTags.TraderId); FieldValues.Add(LangTags.SLST);
            FieldNames.Add(LangTags.BktName);
            FieldValues.Add(strBasketNm);
            FieldNames.Add(LangTags.ProductId); FieldValues.Add(VMProdIdSelectionChngd);
            FieldNames.Add(LangTags.Flags);
            // A basket row with no flags value sends LangTags.NEW in their place.
            if ((string)drs[0].ItemArray[5] != null)
            {
                string str = (string)drs[0].ItemArray[5];
                FieldValues.Add(str);
            }
            else
                FieldValues.Add(LangTags.NEW);
            int NoOfFlds = FieldValues.Count;
            string[] fieldnm, fieldval;
            // These arrays are replaced right away by ToArray. What matters is the Resize that
            // follows: it adds two null slots, so 6 fields become arrays of 8.
            fieldnm = new string[NoOfFlds + 2];
            fieldval = new string[NoOfFlds + 2];
            fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldnm, NoOfFlds + 2);
            fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldval, NoOfFlds + 2);
            string preq = LangTags.CURLServlet;

            // The reply is not read here. The result reaches the screen only when RefreshForm is
            // given the server's response.
            string res = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
        }

        RelayCommand _VMAddToGrid;
        public RelayCommand VMAddToGrid
        {
            get
            {
                // Created once on first access and reused, so the view always binds the same
                // command instance. The same applies to the other commands below.
                return _VMAddToGrid ?? (_VMAddToGrid = new RelayCommand(x => ExAddScrips()));
            }
        }

        /// <summary>
        /// Turns each scrip selected in the list box into a basket row. The scrip name comes from
        /// column 1 and the id from column 2. The exchange is chosen by a tag inside the name.
        /// </summary>
        private void ExAddScrips()
        {
            IEnumerable<DataRowView> selItems = lstScripbox.SelectedItems.Cast<DataRowView>();
            foreach (DataRowView drw in selItems)
            {
                string key = LangTags.BLANK;
                BasketDetails BKTDet = new BasketDetails();
                BKTDet.ScripName = drw.Row.ItemArray[1].ToString();
                // A name with neither exchange tag keeps the BLANK key and default values, and is
                // still passed on to the grid.
                if (BKTDet.ScripName.Contains(LangTags.ZALVITROScripTag))
                {
                    // The key is exchange value, KeySeparator, equity market value, KeySeparator,
                    // and the row's column 2. A row whose column 2 holds 500 gives exchange,
                    // separator, market, separator, 500.
                    key = BowConstants.BOWDef.EX_ZALVITRO_VALUE.ToString() + LangTags.KeySeparator + BowConstants.BOWDef.MKT_EQUITY_VALUE.ToString();
                    key = key + LangTags.KeySeparator + drw.Row.ItemArray[2].ToString();
                    BKTDet.UniqueId = key;
                    BKTDet.Action = 10;
                    BKTDet.IsAllow = true;
                    BKTDet.RowState = LangTags.Yes;
                }
                else if (BKTDet.ScripName.Contains(LangTags.NSEScripTag))
                {
                    key = BowConstants.BOWDef.EX_NSE_VALUE.ToString() + LangTags.KeySeparator + BowConstants.BOWDef.MKT_EQUITY_VALUE.ToString();
                    key = key + LangTags.KeySeparator + drw.Row.ItemArray[2].ToString();
                    BKTDet.UniqueId = key;
                    BKTDet.Action = 10;
                    BKTDet.IsAllow = true;
                    BKTDet.RowState = LangTags.Yes;
                }

                // Mode 1 marks the row as newly added. UpdateBasketGrid then overrides the Action,
                // IsAllow and RowState set above with its own new-row values.
                UpdateBasketGrid(0, BKTDet, 1);
            }
        }

        /// <summary>
        /// Adds one scrip to objBasketList, keyed by scrip name. A name already present is not
        /// added again; the existing row is selected in the grid instead. Errors are logged and
        /// swallowed.
        /// </summary>
        public void UpdateBasketGrid(int iIndex, BasketDetails _BktDets, int iMode = 1)
        {
            try
            {
                BasketModel BktMod = new BasketModel();

                BktMod.ScripName0 = _BktDets.ScripName;
                BktMod.UniqueIdentifier0 = _BktDets.UniqueId;
                // Mode 1 is a user-added row: IsChange 1, allowed, and NEW margin and row state.
                // Any other mode copies margin, allow flag and row state from the server data.
                // Mode 3, used by RefreshForm, sets IsChange to 0, so ExUpdate skips the row until
                // it changes.
                if (iMode == 1)
                {
                    BktMod.IsChange = 1;
                    BktMod.IsAllow0 = true;
                    BktMod.Margin0 = LangTags.NEW;
                    BktMod.ROWSTATE = LangTags.NEW;
                }
                else
                {
                    BktMod.Margin0 = _BktDets.Margin;
                    BktMod.IsAllow0 = _BktDets.IsAllow;
                    BktMod.ROWSTATE = _BktDets.RowState;
                    if (iMode == 3) BktMod.IsChange = 0;
                }

                if (objBasketList != null)
                {
                    // Duplicates are found by display name only, not by UniqueId. Two scrips with
                    // the same name but different ids keep just the first.
                    if (!objBasketList.Any(a => a.ScripName0 == BktMod.ScripName0))
                    {
                        objBasketList.Add(BktMod);
                    }
                    else
                    {
                        // Moving the grid selection to the existing row shows the user where the
                        // duplicate already is.
                        IEnumerable<BasketModel> foundBkt = objBasketList.Where(a => a.ScripName0 == BktMod.ScripName0);
                        int FoundIndex = objBasketList.IndexOf(foundBkt.FirstOrDefault());

                        Bktdatagrid.SelectedIndex = FoundIndex;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
            }
        }

        RelayCommand _VMUpdateBasket;
        public RelayCommand VMUpdateBasket
        {
            get
            {
                return _VMUpdateBasket ?? (_VMUpdateBasket = new RelayCommand(x => ExUpdate()));
            }
        }

        /// <summary>
        /// Saves the basket. With BktMode set, it creates a new basket from every row in
        /// objBasketList. Otherwise it sends only the changed rows of the selected basket. Both
        /// paths end with the same array padding and a single server call.
        /// </summary>
        private void ExUpdate()
        {
            ArrayList FieldNames = new ArrayList();
            ArrayList FieldValues = new ArrayList();
            int RecCnt = 0;

            if (BktMode)
            {
                string strBktName = cmbBasketId.Text.Trim();
                string NewOrUpdate = LangTags.BLANK;
                DataRow[] foundRows = null;
                // With no basket list loaded, foundRows stays null, and the name counts as not yet
                // used.
                if (BKTList != null && BKTList.Rows.Count > 0)
                {
                    foundRows = BKTList.Select(LangTags.BktNameFilter + strBktName.Replace("'", "''") + LangTags.DESCEND);
                }

                // A new basket cannot reuse an existing name: BKT4 is shown and nothing is sent.
                // An empty name shows BKT2.
                if (foundRows != null && foundRows.Length != 0)
                {
                    MessageBoxResult result = MessageBox.Show(LangTags.BKT4);
                    return;
                }
                else
                {
                    if (strBktName.Trim() == LangTags.BLANK)
                    {
                        MessageBoxResult result = MessageBox.Show(LangTags.BKT2);
                        return;
                    }
                }
                if (foundRows == null && !BktMode)
                {
                    MessageBoxResult result = MessageBox.Show(LangTags.BKT5);
                    return;
                }
            }

            // New-basket header. The basket name comes from the combo box text as typed,
            // untrimmed, even though the checks above used the trimmed text.
            if (BktMode)
            {
                int countBktList = 0;
                countBktList = objBasketList.Count();
                FieldNames.Add(LangTags.BranchId); FieldValues.Add(ULD.UserId.ToString());
                FieldNames.Add(LangTags.MemberId); FieldValues.Add((LangTags.BLANK));
                FieldNames.Add(LangTags.TraderId); FieldValues.Add((LangTags.NEW));
                FieldNames.Add(LangTags.BktName);
                FieldValues.Add(cmbBasketId.Text);
                FieldNames.Add(LangTags.ProductId); FieldValues.Add(VMProdIdSelectionChngd);
                FieldNames.Add(LangTags.Flags);
                FieldValues.Add(LangTags.Yes);

                // Each row adds six fields with the row number as suffix. Two rows give ScripName0
                // to Flags0 and ScripName1 to Flags1, followed by RecCnt "2".
                foreach (BasketModel bkm in objBasketList)
                {
                    FieldNames.Add(LangTags.ScripName + RecCnt.ToString());
                    FieldValues.Add(bkm.ScripName0);
                    FieldNames.Add(LangTags.UniqueId + RecCnt.ToString());
                    FieldValues.Add(bkm.UniqueIdentifier0);
                    FieldNames.Add(LangTags.Margin + RecCnt.ToString());
                    float x = -1;
                    // The margin is sent scaled by 10000. A margin of "2.5" goes out as "25000". A
                    // margin that is not a number, such as the NEW value, is sent as LangTags.NEW.
                    // RefreshForm divides by 10000 on the way back.
                    if (float.TryParse(bkm.Margin0, out x))
                    {
                        float y = float.Parse(bkm.Margin0) * 10000;
                        FieldValues.Add(y.ToString());
                    }
                    else
                    {
                        FieldValues.Add(LangTags.NEW);
                    }
                    FieldNames.Add(LangTags.IsAllowed + RecCnt.ToString());
                    if (bkm.IsAllow0)
                        FieldValues.Add(LangTags.Yes);
                    else
                        FieldValues.Add(LangTags.NEW);
                    FieldNames.Add(LangTags.Action + RecCnt.ToString());
                    FieldValues.Add(LangTags.UPDATE);
                    FieldNames.Add(LangTags.Flags + RecCnt.ToString());
                    FieldValues.Add(LangTags.Yes);
                    RecCnt++;
                }
                // RecCnt goes after all row fields and tells the receiver how many suffixed groups
                // to read.
                FieldNames.Add(LangTags.RecCnt);
                FieldValues.Add(RecCnt.ToString());
            }
            else
            {
                RecCnt = 0;
                string strBktName = cmbBasketId.Text.Trim();
                string NewOrUpdate = LangTags.BLANK;
                DataRow[] foundRows = null;
                if (BKTList != null && BKTList.Rows.Count > 0)
                {
                    foundRows = BKTList.Select(LangTags.BktNameFilter + strBktName.Replace("'", "''") + LangTags.DESCEND);
                }

                // The update is refused with BKT3 when the typed name is not a listed basket. It
                // is also refused when no basket list is loaded and none is selected. With no list
                // loaded but a basket selected, it goes on using the selection.
                if ((foundRows == null && (VMBktIdSelectionChngd == null || VMBktIdSelectionChngd == LangTags.BLANK)) || (foundRows != null && foundRows.Length == 0))
                {
                    MessageBoxResult result = MessageBox.Show(LangTags.BKT3);
                    return;
                }

                // When nothing is selected, the typed name is adopted. Going through the setter
                // also sends a GetBasketDetails request for it.
                if (VMBktIdSelectionChngd == null || VMBktIdSelectionChngd == LangTags.BLANK)
                    VMBktIdSelectionChngd = strBktName;
                FieldNames.Add(LangTags.BranchId); FieldValues.Add(ULD.UserId.ToString());
                FieldNames.Add(LangTags.MemberId);
                // Member id and flags are looked up by the selected basket, which may differ from
                // the typed text checked above.
                DataRow[] drs = BKTList.Select(LangTags.BktNameFilter + VMBktIdSelectionChngd.Replace("'", "''") + LangTags.DESCEND);
                if (drs == null || drs.Length == 0) return;
                string mbrId = (string)drs[0].ItemArray[1];
                FieldValues.Add(mbrId);
                FieldNames.Add(LangTags.TraderId); FieldValues.Add(LangTags.Yes);
                FieldNames.Add(LangTags.BktName);
                FieldValues.Add(VMBktIdSelectionChngd);
                FieldNames.Add(LangTags.ProductId); FieldValues.Add(VMProdIdSelectionChngd);
                FieldNames.Add(LangTags.Flags);
                string str = (string)drs[0].ItemArray[5];
                FieldValues.Add((string)drs[0].ItemArray[5]);
                // Rebuilt on each save so it lists only this save's changed rows.
                ModifyScrip.Clear();
                ModifyScrip = new Hashtable();
                int count = 0;
                foreach (BasketModel bkm in objBasketList)
                {
                    // Rows loaded from the server have IsChange 0 and are skipped. Only rows
                    // marked 1 or 2 are sent.
                    if (bkm.IsChange == 2 || bkm.IsChange == 1)
                    {
                        FieldNames.Add(LangTags.ScripName + RecCnt.ToString());
                        FieldValues.Add(bkm.ScripName0);
                        FieldNames.Add(LangTags.UniqueId + RecCnt.ToString());
                        FieldValues.Add(bkm.UniqueIdentifier0);
                        FieldNames.Add(LangTags.Margin + RecCnt.ToString());
                        float x = -1;
                        if (float.TryParse(bkm.Margin0, out x))
                        {
                            float y = float.Parse(bkm.Margin0) * 10000;
                            FieldValues.Add(y.ToString());
                        }
                        else
                        {
                            FieldValues.Add(LangTags.NEW);
                        }
                        FieldNames.Add(LangTags.IsAllowed + RecCnt.ToString());
                        if (bkm.IsAllow0)
                            FieldValues.Add(LangTags.Yes);
                        else
                            FieldValues.Add(LangTags.NEW);
                        FieldNames.Add(LangTags.Action + RecCnt.ToString());
                        // IsChange 1, the mode used for rows added on screen, is sent as UPDATE.
                        // IsChange 2 is sent as ADD.
                        if (bkm.IsChange == 1)
                            FieldValues.Add(LangTags.UPDATE);
                        else
                            FieldValues.Add(LangTags.ADD);
                        FieldNames.Add(LangTags.Flags + RecCnt.ToString());
                        FieldValues.Add(bkm.ROWSTATE);
                        RecCnt++;
                        // A second row with the same UniqueIdentifier0 shows BKT1, but its fields
                        // have already been added and are still sent.
                        if (!ModifyScrip.ContainsKey(bkm.UniqueIdentifier0))
                            ModifyScrip.Add(bkm.UniqueIdentifier0, count);
                        else MessageBox.Show(LangTags.BKT1);
                    }
                    // count advances for every row, including skipped ones, so ModifyScrip stores
                    // each row's index in objBasketList, not its suffix number.
                    count++;
                }
                FieldNames.Add(LangTags.RecCnt);
                FieldValues.Add(RecCnt.ToString());
                // An update with no changed rows shows BKT6 and sends nothing.
                if (!(RecCnt > 0))
                {
                    MessageBoxResult result = MessageBox.Show(LangTags.BKT6);
                    return;
                }
            }
            // Both branches share this padding. The field and value arrays each get two trailing
            // null slots beyond the fields added.
            int NoOfFlds = FieldValues.Count;
            string[] fieldnm, fieldval;
            fieldnm = new string[NoOfFlds + 2];
            fieldval = new string[NoOfFlds + 2];
            fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldnm, NoOfFlds + 2);
            fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldval, NoOfFlds + 2);
            string preq = LangTags.CURLServlet;

            string res = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
        }

        /// <summary>
        /// Product choices, filled in the constructor with the Cash and FuturePlus tags. Null or
        /// the same list is ignored.
        /// </summary>
        public ArrayList PrdList
        {
            get { return _PrdList; }
            set
            {
                if (value != null && _PrdList != value)
                {
                    _PrdList = value;
                    NotifyPropertyChanged(LangTags._PrdList);
                }
            }
        }
        public ArrayList _PrdList;

        string _VMProdIdSelectionChngd;
        public string VMProdIdSelectionChngd
        {
            get { return _VMProdIdSelectionChngd; }
            set
            {
                // A new product sends an HOSearch request, which lists the baskets for that
                // product. Selecting the same product again sends nothing.
                if (value != null && _VMProdIdSelectionChngd != value)
                {
                    _VMProdIdSelectionChngd = value;
                    OnProdSelectionChange(value);
                    NotifyPropertyChanged(LangTags._VMProdIdSelectionChngd);
                }
                else if (value == null) _VMProdIdSelectionChngd = value;
            }
        }

        public void OnProdSelectionChange(string Value)
        {
            HOSearch(Value);
        }

        /// <summary>
        /// Requests the basket list for one product. TraderId carries LangTags.DESC, which
        /// RefreshForm's DESC branch uses to rebuild BKTList. Member and basket fields are left
        /// BLANK.
        /// </summary>
        void HOSearch(string strProduct)
        {
            ArrayList FieldNames = new ArrayList();
            ArrayList FieldValues = new ArrayList();

            FieldNames.Add(LangTags.BranchId);
            FieldValues.Add(ULD.UserId.ToString());
            FieldNames.Add(LangTags.MemberId);
            FieldValues.Add((LangTags.BLANK));
            FieldNames.Add(LangTags.TraderId);
            FieldValues.Add((LangTags.DESC));
            FieldNames.Add(LangTags.BktName);
            FieldValues.Add((LangTags.BLANK));
            FieldNames.Add(LangTags.ProductId);
            FieldValues.Add(strProduct);

            int NoOfFlds = FieldValues.Count;
            string[] fieldnm, fieldval;
            fieldnm = new string[NoOfFlds + 2];
            fieldval = new string[NoOfFlds + 2];
            fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldnm, NoOfFlds + 2);
            fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldval, NoOfFlds + 2);
            string preq = LangTags.CURLServlet;

            string res = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
        }

        RelayCommand _VMApplyAll;
        public RelayCommand VMApplyAll
        {
            get
            {
                return _VMApplyAll ?? (_VMApplyAll = new RelayCommand(x => ExVMApplyAll()));
            }
        }

        /// <summary>
        /// Copies the selected row's margin to the other grid rows after a yes to BKT0. It then
        /// asks BKT8 whether to save the change through ExUpdate. With no row selected, nothing is
        /// changed or asked.
        /// </summary>
        private void ExVMApplyAll()
        {
            MessageBoxResult result = MessageBox.Show(LangTags.BKT0, LangTags.W1, MessageBoxButton.YesNo, MessageBoxImage.Question);
            if (result == MessageBoxResult.Yes)
            {
                try
                {
                    BasketModel BktMod;
                    // Margin edits go straight onto the BasketModel objects in the grid, so they
                    // persist in objBasketList even if the user declines the save prompt.
                    BasketModel objBasketModel = ((BasketModel)(Bktdatagrid.SelectedItem));
                    if (objBasketModel != null)
                    {
                        string Margin = objBasketModel.Margin0;
                        int noOfRows = Bktdatagrid.Items.Count;
                        // Visits indexes 0 to Count minus 2, so the grid's last item is not
                        // changed.
                        for (int i = 0; i < noOfRows - 1; i++)
                        {
                            if (((BasketModel)(Bktdatagrid.Items[i]) != null))
                            {
                                BktMod = ((BasketModel)(Bktdatagrid.Items[i]));

                                BktMod.Margin0 = Margin;
                            }
                        }
                        result = MessageBox.Show(LangTags.BKT8, LangTags.W1, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (result == MessageBoxResult.Yes)
                        {
                            ExUpdate();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
                }
            }
        }

        RelayCommand _VMDeleteBasket;
        public RelayCommand VMDeleteBasket
        {
            get
            {
                return _VMDeleteBasket ?? (_VMDeleteBasket = new RelayCommand(x => ExDeleteBasket()));
            }
        }

        /// <summary>
        /// Asks to delete the selected basket (BKT7). It sends LangTags.REMOVEBSKT in the TraderId
        /// slot, and RefreshForm's REMOVEBSKT branch then drops the basket locally. Errors,
        /// including no basket being selected, are logged.
        /// </summary>
        private void ExDeleteBasket()
        {
            ArrayList FieldNames = new ArrayList();
            ArrayList FieldValues = new ArrayList();

            MessageBoxResult result = MessageBox.Show(LangTags.BKT7, LangTags.W1, MessageBoxButton.YesNo, MessageBoxImage.Question);
            if (result == MessageBoxResult.Yes)
            {
                try
                {
                    FieldNames.Add(LangTags.BranchId); FieldValues.Add(ULD.UserId.ToString());
                    FieldNames.Add(LangTags.MemberId);
                    DataRow[] drs = BKTList.Select(LangTags.BktNameFilter + VMBktIdSelectionChngd.Replace("'", "''") + LangTags.DESCEND);
                    if (drs == null) return;
                    string mbrId = (string)drs[0].ItemArray[1];
                    FieldValues.Add(mbrId);
                    FieldNames.Add(LangTags.TraderId); FieldValues.Add(LangTags.REMOVEBSKT);
                    FieldNames.Add(LangTags.BktName);
                    FieldValues.Add(VMBktIdSelectionChngd);
                    FieldNames.Add(LangTags.ProductId); FieldValues.Add(VMProdIdSelectionChngd);
                    FieldNames.Add(LangTags.Flags);
                    FieldValues.Add(LangTags.NEW);
                    string[] fieldnm, fieldval;
                    // Unlike the other requests, the arrays here are padded to a fixed length of
                    // 9. The 6 fields added leave three null slots.
                    fieldnm = new string[9];
                    fieldval = new string[9];
                    fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
                    Array.Resize(ref fieldnm, 9);
                    fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
                    Array.Resize(ref fieldval, 9);
                    string preq = LangTags.CURLServlet;

                    string res = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
                }
            }
        }

        RelayCommand _VMDelScrip;
        public RelayCommand VMDelScrip
        {
            get
            {
                return _VMDelScrip ?? (_VMDelScrip = new RelayCommand(x => DelScrip()));
            }
        }
        /// <summary>
        /// Removes selected rows whose ROWSTATE is NEW from the grid, without contacting the
        /// server. Other selected rows are left in place.
        /// </summary>
        private void DelScrip()
        {
            // Rows are collected first because removing them from objBasketList changes the grid's
            // SelectedItems while it is being enumerated.
            List<BasketModel> cltscrip = new List<BasketModel>();
            foreach (var item in Bktdatagrid.SelectedItems)
            {
                var a = (BasketModel)item;
                if (a != null && a.ROWSTATE == LangTags.NEW)
                    cltscrip.Add(a);
            }

            foreach (BasketModel item in cltscrip)
            {
                objBasketList.Remove(item);
            }
        }

        /// <summary>
        /// Removes every selected row from objBasketList, whatever its row state, and always
        /// returns true. Rows are collected first for the same reason as in DelScrip.
        /// </summary>
        private bool DelBktScrip()
        {
            List<BasketModel> cltscrip = new List<BasketModel>();
            foreach (var item in Bktdatagrid.SelectedItems)
            {
                var a = (BasketModel)item;
                cltscrip.Add(a);
            }

            foreach (BasketModel item in cltscrip)
            {
                objBasketList.Remove(item);
            }

            return true;
        }

        RelayCommand _VMDeleteBktScrip;
        public RelayCommand VMDeleteBktScrip
        {
            get
            {
                return _VMDeleteBktScrip ?? (_VMDeleteBktScrip = new RelayCommand(x => ExVMDeleteBktScrip()));
            }
        }

        /// <summary>
        /// Deletes the selected scrips. If the typed basket name is blank, not in BKTList, or
        /// BKTList is empty, the rows are only removed locally. Otherwise, after a yes to BKT10, it
        /// sends Delete actions for the rows the server holds and removes them locally only if the
        /// reply equals LangTags.SUCCESS.
        /// </summary>
        private void ExVMDeleteBktScrip()
        {
            DataRow[] foundRows = null;
            string strpreq;
            try
            {
                string strBktName = cmbBasketId.Text.Trim();
                if (strBktName != LangTags.BLANK)
                {
                    if (BKTList != null && BKTList.Rows.Count > 0) foundRows = BKTList.Select(LangTags.BktNameFilter + strBktName.Replace("'", "''") + LangTags.DESCEND);
                }

                // An exception in this check is logged, and execution continues to the
                // confirmation below.
                if ((foundRows != null && foundRows.Length == 0) || strBktName.Trim() == LangTags.BLANK || (BKTList != null && BKTList.Rows.Count == 0))
                {
                    DelBktScrip();
                    return;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
            }
            // Starts as SUCCESS, so a selection made only of NEW rows needs no request: nothing is
            // sent and DelBktScrip still removes them.
            strpreq = LangTags.SUCCESS;

            MessageBoxResult result = MessageBox.Show(LangTags.BKT10, LangTags.W1, MessageBoxButton.YesNo, MessageBoxImage.Question);
            if (result == MessageBoxResult.Yes)
            {
                try
                {
                    ArrayList FieldNames = new ArrayList();
                    ArrayList FieldValues = new ArrayList();

                    int RowCnt = 0;
                    foreach (BasketModel item in Bktdatagrid.SelectedItems)
                    {
                        // NEW rows are left out of the request, but DelBktScrip below removes them
                        // too.
                        if (item.ROWSTATE == LangTags.NEW) continue;

                        FieldNames.Add(LangTags.ScripName + RowCnt.ToString());
                        FieldValues.Add(item.ScripName0);
                        FieldNames.Add(LangTags.UniqueId + RowCnt.ToString());
                        FieldValues.Add(item.UniqueIdentifier0);
                        FieldNames.Add(LangTags.Margin + RowCnt.ToString());
                        FieldValues.Add(item.Margin0);
                        FieldNames.Add(LangTags.IsAllowed + RowCnt.ToString());
                        if (item.IsAllow0)
                            FieldValues.Add(LangTags.Yes);
                        else
                            FieldValues.Add(LangTags.NEW);
                        FieldNames.Add(LangTags.Action + RowCnt.ToString());
                        FieldValues.Add(LangTags.Delete);
                        RowCnt++;
                    }
                    // Header fields follow the row fields here, and RecCnt is the number of Delete
                    // groups. Member id and flags are read from the selected basket's first
                    // BKTList row.
                    if (FieldValues.Count > 0)
                    {
                        FieldNames.Add(LangTags.BranchId); FieldValues.Add(ULD.UserId.ToString());
                        FieldNames.Add(LangTags.MemberId);
                        DataRow[] drs = BKTList.Select(LangTags.BktNameFilter + VMBktIdSelectionChngd.Replace("'", "''") + LangTags.DESCEND);
                        string mbrId = (string)drs[0].ItemArray[1];
                        FieldValues.Add(mbrId);
                        FieldNames.Add(LangTags.TraderId); FieldValues.Add(LangTags.Yes);
                        FieldNames.Add(LangTags.BktName);
                        FieldValues.Add(VMBktIdSelectionChngd);
                        FieldNames.Add(LangTags.ProductId); FieldValues.Add(VMProdIdSelectionChngd);
                        FieldNames.Add(LangTags.Flags);
                        string str = (string)drs[0].ItemArray[5];
                        FieldValues.Add((string)drs[0].ItemArray[5]);
                        FieldNames.Add(LangTags.RecCnt);
                        FieldValues.Add(RowCnt.ToString());
                        int NoOfFlds = FieldValues.Count;
                        string[] fieldnm, fieldval;
                        fieldnm = new string[NoOfFlds + 2];
                        fieldval = new string[NoOfFlds + 2];
                        fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
                        Array.Resize(ref fieldnm, NoOfFlds + 2);
                        fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
                        Array.Resize(ref fieldval, NoOfFlds + 2);
                        string preq = LangTags.CURLServlet;

                        strpreq = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
                    }

                    // Any reply other than LangTags.SUCCESS leaves the rows in the grid.
                    if (strpreq == LangTags.SUCCESS)
                        DelBktScrip();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
                }
            }
        }

        /// <summary>
        /// Requests the full basket list with a BLANK product and the DESC command tag. The reply
        /// is handled by RefreshForm's DESC branch.
        /// </summary>
        public void RequestBasketList()
        {
            ArrayList FieldNames = new ArrayList();
            ArrayList FieldValues = new ArrayList();

            FieldNames.Add(LangTags.BranchId);
            FieldValues.Add(ULD.UserId.ToString());
            FieldNames.Add(LangTags.MemberId);
            FieldValues.Add((LangTags.BLANK));
            FieldNames.Add(LangTags.TraderId);
            FieldValues.Add((LangTags.DESC));
            FieldNames.Add(LangTags.BktName);
            FieldValues.Add((LangTags.BLANK));
            FieldNames.Add(LangTags.ProductId);
            FieldValues.Add((LangTags.BLANK));

            string[] fieldnm, fieldval;
            // These 3-element arrays are thrown away by ToArray. Resizing to 5 then matches the
            // five fields exactly, so no null slots are added.
            fieldnm = new string[3];
            fieldval = new string[3];
            fieldnm = (string[])FieldNames.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldnm, 5);
            fieldval = (string[])FieldValues.ToArray(Type.GetType(LangTags.SysString));
            Array.Resize(ref fieldval, 5);
            string preq = LangTags.CURLServlet;

            string res = GetDataFromServer(LangTags.CURLServlet, fieldnm, fieldval, preq);
        }


        string _VMExchSelectionChngd;
        /// <summary>
        /// Exchange choice. A change rebuilds the market list and selector visibility in
        /// OnExchangeSelectionChange before the change is announced.
        /// </summary>
        public string VMExchSelectionChngd
        {
            get { return _VMExchSelectionChngd; }
            set
            {
                if (value != null && _VMExchSelectionChngd != value)
                {
                    _VMExchSelectionChngd = value;
                    OnExchangeSelectionChange(value);
                    NotifyPropertyChanged(LangTags._VMExchSelectionChngd);
                }
                else if (value == null) _VMExchSelectionChngd = value;
            }
        }

        string _VMMktSelectionChngd;
        public string VMMktSelectionChngd
        {
            get { return _VMMktSelectionChngd; }
            set
            {
                if (value != null && _VMExchSelectionChngd != value)
                {
                    _VMMktSelectionChngd = value;
                    OnMktSelectionChange(value);
                    NotifyPropertyChanged(LangTags._VMMktSelectionChngd);
                }
                else if (value == null) _VMMktSelectionChngd = value;
            }
        }

        /// <summary>
        /// Contract selector whose view model the exchange and market handlers drive. Both handlers
        /// dereference it, so it must be assigned before a selection change for those updates to
        /// take effect.
        /// </summary>
        EQContractSelector _EQContractSelectorUC;
        public EQContractSelector EQContractSelectorUC
        {
            get { return _EQContractSelectorUC; }
            set { _EQContractSelectorUC = value; }
        }

        /// <summary>
        /// Sets which selector dropdown is visible for the current exchange and the chosen market.
        /// Equity shows the EQ or NEQ list by exchange and refills it. EGR shows only the EGR list
        /// and does not refill. Errors are logged.
        /// </summary>
        public void OnMktSelectionChange(string Value)
        {
            try
            {
                // Does nothing when the exchange or market equals BLANK. It reads the backing
                // field directly, so it uses the exchange already stored by its setter.
                if (_VMExchSelectionChngd == LangTags.BLANK) return;
                if (Value == LangTags.BLANK) return;

                string Exch = _VMExchSelectionChngd;
                string Segment = Value;
                // An exchange that is neither ZALVITRO nor NSE still hides EGR and calls
                // FillforExchange, but leaves EQ and NEQ visibility as they were.
                if (Segment == BowConstants.BOWDef.MKT_EQUITY)
                {
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEGRVisible = LangTags.Hidden;

                    if (Exch == BowConstants.BOWDef.EX_ZALVITRO)
                    {
                        EQContractSelectorUC.objEQContractSelectorVM.ddlEQVisible = LangTags.Visible;
                        EQContractSelectorUC.objEQContractSelectorVM.ddlNEQVisible = LangTags.Hidden;
                    }
                    else if (Exch == BowConstants.BOWDef.EX_NSE)
                    {
                        EQContractSelectorUC.objEQContractSelectorVM.ddlEQVisible = LangTags.Hidden;
                        EQContractSelectorUC.objEQContractSelectorVM.ddlNEQVisible = LangTags.Visible;
                    }
                    EQContractSelectorUC.objEQContractSelectorVM.FillforExchange(Exch, LangTags.VMGrpSelectionChngd);
                }
                else if (Segment == BowConstants.BOWDef.MKT_EGR)
                {
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEGRVisible = LangTags.Visible;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEQVisible = LangTags.Hidden;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlNEQVisible = LangTags.Hidden;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
            }
        }

        /// <summary>
        /// Resets the dependent choices for a new exchange. The market list becomes just equity,
        /// groups are cleared, the selector dropdowns and contents follow the exchange, and the
        /// first market is selected. Scrip results are cleared last.
        /// </summary>
        public void OnExchangeSelectionChange(string Value)
        {
            try
            {
                if (Value == null) return;
                string Exch = Value;
                if (MktList != null)
                {
                    MktList.Clear();
                }
                // MktList always holds exactly one entry, equity, so MktList[0] below is that
                // value.
                MktList.Add(BowConstants.BOWDef.MKT_EQUITY.ToString());
                if (GrpList != null)
                {
                    GrpList = null;
                }
                string result;
                // Only ZALVITRO loads groups. For NSE, GrpList stays null after the reset above.
                if (Exch == BowConstants.BOWDef.EX_ZALVITRO)
                {
                    GetGroupList();
                    result = BowConstants.BOWDef.EX_ZALVITRO_VALUE.ToString();
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEQVisible = LangTags.Visible;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlNEQVisible = LangTags.Hidden;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEGRVisible = LangTags.Hidden;
                    EQContractSelectorUC.objEQContractSelectorVM.FillforExchange(Exch, LangTags.VMGrpSelectionChngd);
                }
                else if (Exch == BowConstants.BOWDef.EX_NSE)
                {
                    result = BowConstants.BOWDef.EX_NSE_VALUE.ToString();
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEQVisible = LangTags.Hidden;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlEGRVisible = LangTags.Hidden;
                    EQContractSelectorUC.objEQContractSelectorVM.ddlNEQVisible = LangTags.Visible;
                    EQContractSelectorUC.objEQContractSelectorVM.FillforExchange(Exch, LangTags.VMGrpSelectionChngd);
                }
                // Selecting the market runs OnMktSelectionChange, which sets the selector
                // visibility a second time for the equity market.
                VMMktSelectionChngd = MktList[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
            }
            // This runs outside the try block, so scrip results are cleared even when an exception
            // above was logged.
            if (Scriptbl != null)
                Scriptbl.Clear();
        }



        /// <summary>
        /// Scrip result table, cleared when the exchange changes and by CleanUp. It is created
        /// outside this class.
        /// </summary>
        DataTable _Scriptbl;
        public DataTable Scriptbl
        {
            get { return _Scriptbl; }
            set
            {
                _Scriptbl = value;
                NotifyPropertyChanged(LangTags._Scriptbl);
            }
        }

        /// <summary>
        /// Rows of the open basket shown in the grid. Each command edits this collection in place,
        /// and RefreshForm's SLST branch rebuilds it.
        /// </summary>
        ObservableCollection<BasketModel> _objBasketList;
        public ObservableCollection<BasketModel> objBasketList
        {
            get { return _objBasketList; }
            set
            {
                _objBasketList = value;
                NotifyPropertyChanged(LangTags._objBasketList);
            }
        }
        #endregion

        /// <summary>
        /// Applies one server reply. Record 0 carries a status and message. The command echo picks
        /// the branch: NEW or Yes add a basket to BKTList, DESC rebuilds BKTList, SLST loads a
        /// basket's scrips, and REMOVEBSKT removes a basket. Any exception is logged.
        /// </summary>
        public void RefreshForm(string lstrResult)
        {
            try
            {
                RecordHelper recordHelper;

                // Text after the last '#' is dropped before parsing, unless '#' is the first
                // character. "a|b#x" is parsed as "a|b".
                if (lstrResult.LastIndexOf("#") > 0) recordHelper = new RecordHelper(lstrResult.Substring(0, lstrResult.LastIndexOf("#")));
                else recordHelper = new RecordHelper(lstrResult);

                // A status equal to LangTags.Yes means an error. Its message, field 1, is shown
                // and nothing else is applied.
                string strStatus = recordHelper.getField(0, 0).ToString();
                if (strStatus == LangTags.Yes)
                {
                    string errorMessage = recordHelper.getField(0, 1).ToString();
                    MessageBox.Show(errorMessage);
                    return;
                }

                // Replies whose message contains BYPASSED are shown to the user, and processing
                // continues.
                string strResult = recordHelper.getField(0, 1).ToString();
                if (strResult.Contains("BYPASSED"))
                {
                    MessageBox.Show(strResult);
                }

                // With more than two records, the command is field 2 of record 2. Otherwise it is
                // field 3 of record 0.
                int iNoRecs = recordHelper.records.Length;
                string command = LangTags.BLANK;
                if (iNoRecs > 2) command = recordHelper.getField(2, 2).ToString();
                else
                {
                    command = recordHelper.getField(0, 3).ToString();
                }

                if (command.Trim() == LangTags.NEW || command.Trim() == LangTags.Yes)
                {
                    // This local DataTable hides the objBasketList property and, after the next
                    // line, refers to the same table as BKTList.
                    DataTable objBasketList = new DataTable();
                    objBasketList = BKTList;
                    // On the first NEW into an empty or missing list, columns are created from
                    // record 1, skipping blank or repeated names.
                    if (command.Trim() == LangTags.NEW && (objBasketList == null || objBasketList.Rows.Count == 0))
                    {
                        if (objBasketList == null) objBasketList = new DataTable();
                        objBasketList.TableName = LangTags.CommandResult;
                        string[] strfldnames = recordHelper.getRecord(1).ToArray();
                        foreach (string fld in strfldnames)
                        {
                            if (fld.Trim() != LangTags.BLANK && !objBasketList.Columns.Contains(fld.Trim()))
                            {
                                objBasketList.Columns.Add(fld.Trim(), Type.GetType("System.String"));
                            }
                        }
                    }

                    // If the list already has rows, record 2 is the basket. A 5-field record gets
                    // a sixth field, Yes, for the flags column. Five fields become six with
                    // tpstrFlds[5] = Yes.
                    if (objBasketList.Rows.Count > 0)  //refresh data located
                    {
                        DataTable dtBasket = BKTList;
                        if (recordHelper.getRecord(2).Length != 0)
                        {
                            string[] tpstrFlds = recordHelper.getRecord(2).ToArray();
                            if (tpstrFlds.Length == 5)
                            {
                                Array.Resize(ref tpstrFlds, 6);
                                tpstrFlds[5] = LangTags.Yes;
                            }
                            if (command.Trim() == LangTags.NEW)
                            {
                                dtBasket.Rows.Add(tpstrFlds);
                            }
                            // The backing field is cleared so the setter sees a change and
                            // requests the basket details, even if the same name was already
                            // selected.
                            _VMBktIdSelectionChngd = null;
                            VMBktIdSelectionChngd = tpstrFlds[3];
                        }
                    }
                    else
                    {
                        // An empty list gets the first basket row and is reassigned to BKTList.
                        // Here the Yes padding is applied only when the table has more than five
                        // columns.
                        BKTList = objBasketList;
                        if (recordHelper.getRecord(2).Length != 0)
                        {
                            string[] tpstrFlds = recordHelper.getRecord(2).ToArray();
                            if (tpstrFlds.Length == 5 && objBasketList.Columns.Count > 5)
                            {
                                Array.Resize(ref tpstrFlds, 6);
                                tpstrFlds[5] = LangTags.Yes;
                            }
                            objBasketList.Rows.Add(tpstrFlds);
                        }
                        BKTList = objBasketList;
                    }
                }
                else if (command.Trim() == LangTags.DESC)  //Refresh Baskets 
                {
                    // Fewer than three records means no baskets: the combo text is blanked and
                    // BKTList emptied.
                    if (!(iNoRecs > 2))
                    {
                        cmbBasketId.Text = LangTags.BLANK;
                        BKTList.Clear();
                        return;
                    }

                    string mbrid = recordHelper.getFieldByName(2, LangTags.BranchId, 1);
                    string basketid = recordHelper.getFieldByName(2, LangTags.BasketId, 1);
                    // A fresh table is built each time. Record 1 gives the column names, and every
                    // non-empty record from index 2 on becomes a row.
                    DataTable cmdres = new DataTable();
                    string[] fldnm = recordHelper.getRecord(1).ToArray();
                    foreach (string fld in fldnm)
                    {
                        if (fld.Trim() != LangTags.BLANK)
                        {
                            cmdres.Columns.Add(fld.Trim(), Type.GetType("System.String"));
                        }
                    }
                    int imax = recordHelper.getRecords().Count();
                    for (int i = 2; i < imax; i++)
                    {
                        if (recordHelper.getRecord(i).Length != 0)
                        {
                            cmdres.Rows.Add(recordHelper.getRecord(i));
                        }
                    }

                    cmdres.TableName = LangTags.CommandResult;
                    // Assigning null first makes the setter notify twice, so bindings drop the old
                    // table before the new one is attached.
                    BKTList = null;
                    BKTList = cmdres;
                }
                else if (command.Trim() == LangTags.SLST)  // Open Basket Details
                {
                    // Fewer than three records means the basket has no scrips: the combo text is
                    // blanked and the grid cleared.
                    if (!(iNoRecs > 2))
                    {
                        cmbBasketId.Text = LangTags.BLANK;
                        objBasketList.Clear();
                        return;
                    }
                    try
                    {
                        string mbrid = recordHelper.getFieldByName(2, LangTags.BranchId, 1);
                        string basketid = recordHelper.getFieldByName(2, LangTags.BasketId, 1);

                        string pMachineId = recordHelper.getFieldByName(2, LangTags.MachineId, 1);
                        DataTable cmdres = new DataTable();
                        // Record 3 holds field names. cmdres gets columns from it but no rows; the
                        // scrip rows go into objBasketList.
                        string[] fldnm = recordHelper.getRecord(3).ToArray();
                        foreach (string fld in fldnm)
                        {
                            if (fld.Trim() != LangTags.BLANK)
                            {
                                cmdres.Columns.Add(fld.Trim(), Type.GetType("System.String"));
                            }
                        }
                        int imax = recordHelper.getRecords().Count();
                        // The grid is emptied first so the loaded basket replaces the previous one
                        // rather than merging into it.
                        if (objBasketList.Count > 0) objBasketList.Clear();
                        // Scrip rows start at record 4. The fields are name, unique id, margin,
                        // action, allow flag and row state.
                        for (int i = 4; i < imax; i++)
                        {
                            BasketDetails BktDets = new BasketDetails();
                            BktDets.ScripName = recordHelper.getField(i, 0);
                            BktDets.UniqueId = recordHelper.getField(i, 1);
                            float x = -1;
                            // Margins arrive scaled by 10000, so "25000" becomes "2.5". A margin
                            // that is not a number leaves Margin unset.
                            if (float.TryParse(recordHelper.getField(i, 2), out x))
                            {
                                float z = float.Parse(recordHelper.getField(i, 2));
                                BktDets.Margin = (z / 10000).ToString();
                            }
                            // int.Parse throws on a non-numeric action. The exception is caught by
                            // the handler below, which stops the loop, and rows already added stay
                            // in the grid.
                            BktDets.Action = int.Parse(recordHelper.getField(i, 3));
                            BktDets.RowState = recordHelper.getField(i, 5);
                            if (recordHelper.getField(i, 4) == LangTags.Yes) BktDets.IsAllow = true;
                            else BktDets.IsAllow = false;
                            // Mode 3 gives each row IsChange 0, so ExUpdate ignores these rows
                            // until they are edited.
                            UpdateBasketGrid(0, BktDets, 3);
                        }
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
                    }
                }
                else if (command.Trim() == LangTags.REMOVEBSKT)  // Delete Basket 
                {
                    // The basket id read from record 2 is placed into the filter as is, without
                    // the quote doubling used elsewhere.
                    string mbrid = recordHelper.getFieldByName(2, LangTags.BranchId, 1);
                    string basketid = recordHelper.getFieldByName(2, LangTags.BasketId, 1);

                    // Only the first matching row is removed. The scrip grid is cleared because it
                    // showed the basket's rows.
                    DataRow[] foundRows = BKTList.Select(LangTags.BktId + basketid + LangTags.DESCEND);
                    if (foundRows != null && foundRows.Length != 0)
                    {
                        DataRow foundrow = foundRows[0];
                        _BKTList.Rows.Remove(foundrow);
                        objBasketList.Clear();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LangTags.BLANK);
            }
        }
    }
}
