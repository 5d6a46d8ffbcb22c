using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Linq;
using CommonFrontEnd.Common;
using System.Windows;

using System.Windows.Media;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using RecordSplitter;
using CommonFrontEnd.ViewModel.UserControlVM;
using Utilities;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Holdings screen model. Refresh sends the selected client and symbol through
    /// GetDataFromServr, and RefreshForm turns a reply into the columns and rows of HoldingLst.
    /// SpHoldgrd must be set before CreateTableForGrid or RefreshForm runs, since both style its
    /// columns.
    /// </summary>
    public class SpecialHoldingsVM : INotifyPropertyChanged
    {
        #region "命令,委托"
        private RelayCommand _BuyCommand;
        private RelayCommand _VMRefresh;
        /// <summary>
        /// Refresh raises this without a null check, so a handler must be attached before the first
        /// refresh or the call throws.
        /// </summary>
        public event GetDataFrmSrv GetDataFromServr;

        public BackOfficeIdVM BkOffVM;
        public delegate string GetDataFrmSrv(string pstrServlet, string[] pstrParameters, string[] pstrValues, string BasketList);
        #endregion

        #region "変数"
        public int mintScreenId = 0;
        public ObservableCollection<string> _PrdList;
        public static Utilities.UtilitiesHelper.UtilityScript mobjUtilityScip = Utilities.UtilitiesHelper.UtilityScript.GetInstance;
        public Utilities.UtilitiesHelper.UtilityLoginDetails ULD = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance;
        public DataTable HoldingLst;
        DataView _HDataView;
        private System.Windows.Media.Color _ThemeBrushColor;
        private System.Windows.Media.Brush _ThemeFontBrush;
        private System.Windows.Media.Brush _ThemeBrush;
        public DataGrid _SplHoldingsdg;
        private ArrayList pNameList = new ArrayList();
        private ArrayList pValueList = new ArrayList();
        #endregion

        #region "プロパティ"
        public ObservableCollection<string> PrdList
        {
            get
            {
                return _PrdList;
            }
            // Null and the same instance are ignored, so the list can never be set to null through
            // the property.
            set
            {
                if (value != null)
                {
                    if (_PrdList != value)
                    {
                        _PrdList = value;
                        OnPropertyChanged(nameof(PrdList));
                    }
                }
            }
        }

        public DataView HDataView
        {
            get
            {
                return _HDataView;
            }
            set
            {
                _HDataView = value;

                OnPropertyChanged(nameof(HDataView));
            }
        }

        public System.Windows.Media.Color ThemeBrushColor
        {
            get
            {
                return this._ThemeBrushColor;
            }
            set
            {
                this._ThemeBrushColor = value;
                OnPropertyChanged(nameof(ThemeBrushColor));
            }
        }

        public System.Windows.Media.Brush ThemeFontBrush
        {
            get
            {
                return _ThemeFontBrush;
            }
            set
            {
                _ThemeFontBrush = value;
                OnPropertyChanged(nameof(ThemeFontBrush));
            }
        }

        public System.Windows.Media.Brush ThemeBrush
        {

            get
            {
                return _ThemeBrush;
            }
            set
            {
                _ThemeBrush = value;
                OnPropertyChanged(nameof(ThemeBrush));
            }
        }

        public DataGrid SpHoldgrd
        {
            get { return _SplHoldingsdg; }
            set
            {
                _SplHoldingsdg = value;
            }
        }

        /// <summary>
        /// Exchange List
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        /// <summary>
        /// Raised with a null sender for the static-backed properties below. The event starts with
        /// an empty handler, so raising it needs no null check.
        /// </summary>
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Static backing field: every instance shares one exchange list, and changes notify
        /// through StaticPropertyChanged, not PropertyChanged.
        /// </summary>
        private static ObservableCollection<string> _ExchList;
        public ObservableCollection<string> ExchList
        {
            get { return _ExchList; }
            set
            {
                _ExchList = value;
                NotifyStaticPropertyChanged(nameof(ExchList));
            }
        }

        private String _VMExchSelectionChngd;
        public String VMExchSelectionChngd
        {
            get
            {
                return _VMExchSelectionChngd;
            }
            // A new non-null exchange reloads EqSymList before notifying, so listeners see the
            // matching symbols. Null is stored silently and keeps the old symbol list. The same
            // value does nothing.
            set
            {
                if (value != null)
                {
                    if (_VMExchSelectionChngd != value)
                    {
                        _VMExchSelectionChngd = value;
                        OnExchangeSelectionChange(value);
                        OnPropertyChanged(nameof(VMExchSelectionChngd));
                    }
                }
                else if (value == null)
                    _VMExchSelectionChngd = value;

            }
        }

        private static string _VMEQSymSelected;
        /// <summary>
        /// Static, so all instances share one selected symbol, and it outlives any one screen.
        /// Refresh reads it from here.
        /// </summary>
        public static string VMEQSymSelected
        {
            get
            {
                return _VMEQSymSelected;
            }
            set
            {
                if (value != null)
                {
                    if (_VMEQSymSelected != value)
                    {
                        _VMEQSymSelected = value;
                        NotifyStaticPropertyChanged(nameof(VMEQSymSelected));
                    }
                }
                else if (value == null)
                    _VMEQSymSelected = value;
            }
        }

        private static DataTable _EqSymList;
        public static DataTable EqSymList
        {
            get
            {
                return _EqSymList;
            }
            set
            {
                _EqSymList = value;
                NotifyStaticPropertyChanged(nameof(EqSymList));
            }
        }
        #endregion

        #region "メソッド"
        public event PropertyChangedEventHandler PropertyChanged;
        private void OnPropertyChanged(string propertyName = "")
        {
            if (PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }

        public SpecialHoldingsVM()
        {
            // ExchList must be filled before the selection is taken from ExchList[0]. Selecting
            // ZALVITRO runs OnExchangeSelectionChange, which loads the ZALVITRO symbols.
            ExchList = new ObservableCollection<string>();
            PrdList = new ObservableCollection<string>();

            PrdList.Add("Equity/FO");
            PrdList.Add("Equity/FO Portfolio");

            ExchList.Add(BOWDef.EX_ZALVITRO.ToString());
            ExchList.Add(BOWDef.EX_NSE.ToString());
            VMExchSelectionChngd = ExchList[0];
            if (mobjUtilityScip != null)
            {
                if (mobjUtilityScip.DTEXMKTINSTNMwise != null)
                {
                    // Symbol tables are keyed as exchange value, underscore, equity market value,
                    // underscore. A missing table (index -1) leaves EqSymList as it was.
                    int lintIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BOWDef.EX_ZALVITRO_VALUE.ToString() + Constants.CONST_UNDERSCORE + BOWDef.MKT_EQUITY_VALUE.ToString() + Constants.CONST_UNDERSCORE);

                    if (!(lintIndex < 0))
                    {
                        // Keeps distinct SYMBOL values only, in a table named by
                        // BOWDef.INSTRUMENT. The NSE branch below builds an unnamed table.
                        EqSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[lintIndex].DefaultView.ToTable(BOWDef.INSTRUMENT, true, new string[] { BOWDef.SYMBOL });
                    }
                }
            }


        }

        /// <summary>
        /// Must run after SpHoldgrd is assigned, because ApplyStyleToGrid walks its columns, and
        /// before RefreshForm, which reuses HoldingLst. The brushes are set first because the
        /// header style takes the brush objects present at that moment.
        /// </summary>
        public void CreateTableForGrid()
        {
            HoldingLst = new DataTable();
            HoldingLst.Columns.Add(BOWDef.SCRIPCODE);
            HoldingLst.Columns.Add(BOWDef.SERIES);
            HoldingLst.Columns.Add(BOWDef.PRODUCTTYPE);
            HoldingLst.Columns.Add(BOWDef.EXPDATE);
            HoldingLst.Columns.Add(BOWDef.OPTIONTYPE);
            HoldingLst.Columns.Add(BOWDef.STKPRICE);
            HoldingLst.Columns.Add(BOWDef.POSTEDQTY);
            HoldingLst.Columns.Add(BOWDef.SALEAVLBQTY);
            HoldingLst.Columns.Add(BOWDef.SALETRADEDQTY);
            HoldingLst.Columns.Add(BOWDef.NETTRADEDQTY);
            HoldingLst.Columns.Add(BOWDef.MRK);
            HoldingLst.Columns.Add(BOWDef.BEPNSE);
            HoldingLst.Columns.Add(BOWDef.BLPNSE);
            HoldingLst.Columns.Add(BOWDef.LTP);
            HoldingLst.Columns.Add(BOWDef.BEPMARKETPRICE);
            HoldingLst.Columns.Add(BOWDef.BLPMARKETPRICE);
            HDataView = new DataView(HoldingLst);
            ThemeBrush = new SolidColorBrush(Color.FromRgb((Byte)LaunchpadThemeSetting.gintMinorR, (Byte)LaunchpadThemeSetting.gintMinorG, (Byte)LaunchpadThemeSetting.gintMinorB));
            ThemeFontBrush = new SolidColorBrush(Color.FromRgb((Byte)LaunchpadThemeSetting.gintFontR, (Byte)LaunchpadThemeSetting.gintFontG, (Byte)LaunchpadThemeSetting.gintFontB));

            ApplyStyleToGrid();
        }

        /// <summary>
        /// All columns share one header style. With a reply, column i takes its width from field i
        /// of record 3, which must parse as an integer or Int32.Parse throws. Without a reply,
        /// every column is 80 wide.
        /// </summary>
        public void ApplyStyleToGrid(RecordHelper lobjRecordHelper = null)
        {

            var HeaderStyle = new Style();
            HeaderStyle.Setters.Add(new Setter(Control.ForegroundProperty, ThemeFontBrush));
            HeaderStyle.Setters.Add(new Setter(Control.BackgroundProperty, ThemeBrush));
            HeaderStyle.Setters.Add(new Setter(Control.HorizontalContentAlignmentProperty, System.Windows.HorizontalAlignment.Center));

            HeaderStyle.Setters.Add(new Setter(Control.BorderBrushProperty, new SolidColorBrush(Color.FromRgb((Byte)LaunchpadThemeSetting.gintMajorGrade1R, (Byte)LaunchpadThemeSetting.gintMajorGrade1G, (Byte)LaunchpadThemeSetting.gintMajorGrade1B))));

            HeaderStyle.Setters.Add(new Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible));

            HeaderStyle.Setters.Add(new Setter(Control.BorderThicknessProperty, new System.Windows.Thickness(0, 0, 1, 0)));

            for (int lintIndex = 0; lintIndex < SpHoldgrd.Columns.Count; lintIndex++)
            {

                SpHoldgrd.Columns[lintIndex].HeaderStyle = HeaderStyle;
                if (lobjRecordHelper != null)
                {
                    SpHoldgrd.Columns[lintIndex].Width = (Int32.Parse(lobjRecordHelper.getField(3, lintIndex)));
                }
                else
                    SpHoldgrd.Columns[lintIndex].Width = 80;
            }
        }

        public void OnExchangeSelectionChange(string Value)
        {
            try
            {
                if (mobjUtilityScip != null)
                {
                    if (mobjUtilityScip.DTEXMKTINSTNMwise != null)
                    {
                        // Anything other than the ZALVITRO value, including unknown strings, takes the
                        // NSE branch.
                        if (Value == BOWDef.EX_ZALVITRO)
                        {
                            int lintIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BOWDef.EX_ZALVITRO_VALUE.ToString() + Constants.CONST_UNDERSCORE + BOWDef.MKT_EQUITY_VALUE.ToString() + Constants.CONST_UNDERSCORE);

                            if (!(lintIndex < 0))
                            {
                                // Clear empties the previous table object itself, so anything
                                // still holding that reference sees it with no rows.
                                if (EqSymList != null)
                                    EqSymList.Clear();
                                EqSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[lintIndex].DefaultView.ToTable(BOWDef.INSTRUMENT, true, new string[] { BOWDef.SYMBOL });
                            }
                        }
                        else
                        {
                            int lintIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BOWDef.EX_NSE_VALUE.ToString() + Constants.CONST_UNDERSCORE + BOWDef.MKT_EQUITY_VALUE.ToString() + Constants.CONST_UNDERSCORE);

                            if (!(lintIndex < 0))
                            {
                                if (EqSymList != null)
                                    EqSymList.Clear();
                                DataTable dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[lintIndex].DefaultView.ToTable(true, new string[] { BOWDef.SYMBOL });
                                EqSymList = dt;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures are only logged, and EqSymList keeps whatever state it had reached.
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }
        public void HandleScreenFieldsClosing()
        {
            // Closing the screen fields re-queries the server with the current selection.
            Refresh();
        }
        #endregion

        #region "Buy Command"
        public RelayCommand Buy
        {
            get { return _BuyCommand ?? (_BuyCommand = new RelayCommand(OnBuy)); }
        }

        private void OnBuy(Object data)
        {
            OnBuy();
        }

        public void OnBuy()
        {

        }

        public void OnColumnProfile()
        {

        }
        #endregion
        #region "リフレッシュ"
        public RelayCommand VMRefresh
        {
            get { return _VMRefresh ?? (_VMRefresh = new RelayCommand(OnRefresh)); }
        }

        private void OnRefresh(Object data)
        {
            Refresh();
        }

        public void SetNameParameters()
        {
            // Names pair with pValueList by position, so both lists must keep the same order and
            // length.
            pNameList.Clear();
            pNameList.Add(BOWDef.COMMAND);
            pNameList.Add(BOWDef.BKOFFID);
            pNameList.Add(BOWDef.SYMBOL);

        }

        public void SetValueParameters()
        {
            string lstrBkOffId = BackOfficeIdVM.VMClientIdSelectionChngd;
            string lstrSymb = VMEQSymSelected;
            pValueList.Clear();
            // A missing client or symbol is sent as an empty string rather than null.
            if (lstrBkOffId == null)
                lstrBkOffId = "";

            if (lstrSymb == null)
                lstrSymb = "";
            pValueList.Add(lstrBkOffId);
            pValueList.Add(lstrBkOffId);
            pValueList.Add(lstrSymb.Trim());
        }

        public void Refresh()
        {
            string[] lstrParameters = new string[5];
            string[] lstrValues = new string[5];

            SetNameParameters();
            SetValueParameters();

            // Both arrays get two extra null slots: three parameters give arrays of length 5, with
            // indexes 3 and 4 null.
            int lintCount = pValueList.Count;
            lstrParameters = (string[])pNameList.ToArray(typeof(string));
            Array.Resize(ref lstrParameters, lintCount + 2);

            lstrValues = (string[])pValueList.ToArray(typeof(string));
            Array.Resize(ref lstrValues, lintCount + 2);

            // The host hands the reply to RefreshForm, which fills the grid.
            string lstrResult = GetDataFromServr(Constants.HOLDINGS_PTFOLIO_FNO_CC, lstrParameters, lstrValues, Constants.HOLDINGS_PTFOLIO_FNO_CC);
        }

        public void RefreshForm(string lstrResult)
        {
            try
            {
                RecordHelper lobjRecordHelper;

                // Text from the last tilde onward is dropped before parsing. A tilde found only at
                // index 0 is not treated as a trailer.
                if (lstrResult.LastIndexOf(Constants.TILD_SYMBOL) > 0)
                {
                    lobjRecordHelper = new RecordHelper(lstrResult.Substring(0, (lstrResult.LastIndexOf(Constants.TILD_SYMBOL))));
                }
                else
                {
                    lobjRecordHelper = new RecordHelper(lstrResult);
                }

                // Reply layout as read below: record 0 holds the return code (field 0), the
                // message (field 1) and the data row count (field 4); record 1 holds column names;
                // record 3 holds column widths; data rows start at record 5.
                string lstrReturnCode = lobjRecordHelper.getField(0, 0).ToString();

                // A zero return code shows the server message and leaves the current grid
                // untouched.
                if (lstrReturnCode == Constants.STR_Zero)
                {
                    string lstrEXMessage = lobjRecordHelper.getField(0, 1).ToString();
                    MessageBox.Show(lstrEXMessage);
                    return;
                }

                string lstrMessage = lobjRecordHelper.getField(0, 1).ToString();

                // A no-record message is shown but does not return, so the grid is still rebuilt,
                // normally with no rows.
                if (lstrMessage.Contains(Constants.NO_RECD_EXISTS))
                {
                    MessageBox.Show(lstrMessage);

                }

                HoldingLst.Clear();
                HoldingLst.Columns.Clear();
                HoldingLst.Rows.Clear();

                string[] HeaderName = lobjRecordHelper.getRecord(1);
                int fieldCount = HeaderName.Count();

                // The view is dropped and rebuilt around the new columns, so listeners get a new
                // view for the changed schema.
                HDataView = null;

                for (int lintCntr = 0; lintCntr < fieldCount; lintCntr++)
                {
                    string lstrVal = lobjRecordHelper.getField(1, lintCntr).ToString();

                    if (HoldingLst != null)
                    {
                        HoldingLst.Columns.Add(lstrVal);
                    }
                }
                HDataView = new DataView(HoldingLst);

                ApplyStyleToGrid(lobjRecordHelper);

                // Example: a count of 2 reads records 5 and 6, each with the header's field count.
                int lintRecordCount = Int32.Parse(lobjRecordHelper.getField(0, 4));
                string[] fields = new string[fieldCount];

                for (int lintRecCntr = 5; lintRecCntr < (5 + lintRecordCount); lintRecCntr++)
                {
                    for (int lintFldCntr = 0; lintFldCntr < fieldCount; lintFldCntr++)
                    {
                        string lstrVal = lobjRecordHelper.getField(lintRecCntr, lintFldCntr).ToString();

                        // The same buffer is reused for every row. Rows.Add sets the new row's
                        // values from it, so refilling the buffer does not change earlier rows.
                        fields[lintFldCntr] = lstrVal;

                    }
                    HoldingLst.Rows.Add(fields);
                }


            }
            catch (Exception ex)
            {
                // Any failure, including a null reply or a non-numeric count or width, is only
                // logged. The grid may be left with new columns and only some rows.
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }
        #endregion
    }


}
