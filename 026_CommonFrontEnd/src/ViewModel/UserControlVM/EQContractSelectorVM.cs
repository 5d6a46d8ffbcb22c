/*
 * Drives a contract picker over three instrument lists taken from the shared UtilityScript
 * DataSet: ZALVITRO equity, NSE equity (with series) and ZALVITRO EGR. Each DataSet table is found
 * by a key of exchange value, "_", market value and "_". The list properties hold distinct-value
 * tables, and FillforExchange fills them once. On later calls it reselects the first entry
 * instead. Each selection setter stores a changed value, then runs a lookup that takes the first
 * matching row and sets the sibling selections, and the equality check in every setter stops the
 * recursion. The NSE path also filters by the selected series and uses three public flags to hold
 * back cascades, while the key-down and filter searches copy matching rows into
 * RowsSelectedOnEnter.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using CommonFrontEnd.Common;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel.UserControlVM
{
    /// <summary>
    /// Change notification is raised by the list, visibility and selection setters, but not by ID,
    /// Group or RowsSelectedOnEnter, so bindings to those three see only the value present when
    /// they first read it.
    /// </summary>
    public class EQContractSelectorVM:INotifyPropertyChanged
    {
        /// <summary>
        /// Backing fields for the list properties. FillforExchange and OnChangeOfSer read or clear
        /// some of them directly (Rows[0], Clear), so those properties must have been filled before
        /// such calls.
        /// </summary>
        private DataTable objEqSymList;
        private DataTable objEqCompNameList;
        private DataTable objEqScripCodeList;
        private DataTable dtNEQSeriesList;
        private DataTable dtNEQCompNmList;
        private DataTable dtNEQSymList;
        private DataTable dtEGRScripCdList;
        private DataTable dtEGRSymList;
        private DataTable dtEGRCompNmList;
        private DataTable objRowsSelectedOnEnter;

        /// <summary>
        /// Loads the ZALVITRO equity lists as soon as the shared DataSet exists. A later
        /// FillforExchange for ZALVITRO equity therefore finds EqSymList already set and takes its
        /// reselect branch instead of refilling.
        /// </summary>
        public EQContractSelectorVM()
        {
            if (mobjUtilityScip != null)
                if (mobjUtilityScip.DTEXMKTINSTNMwise != null)
                {
                    // Table keys are exchange value, "_", market value and a trailing "_"; the
                    // trailing underscore is part of the key. This loads the ZALVITRO equity table even
                    // though the local names say NSE.
                    string TABLE_NAME_NSE = BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_";
                    int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
                    if (IndexNSE >= 0)
                    {
                        // ToTable(name, true, column) keeps one column with duplicates removed, in
                        // a new table whose name ("Token", "Symbol", "Name") differs from the
                        // column it holds.
                        EqScripCodeList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Token", true, "ScripCode");
                        EqSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Symbol", true, "symbol");
                        EqCompNameList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Name", true, "DisplayName");
                        // Assumes the table has at least one row. Setting the scrip code runs
                        // OnChangeOfScripCode, which fills symbol, company name, ID and Group from
                        // the first matching row. No handler can be attached yet inside the
                        // constructor, so PropertyChanged and ScriptChanged reach no one here.
                        VMSelectedCdChngd = EqScripCodeList.Rows[0]["ScripCode"].ToString();
                    }

                }
        }

        public DataTable EqSymList
        {
            get { return objEqSymList; }
            set
            {
                objEqSymList = value;
                RaisePropertyChanged(nameof(EqSymList));
            }
        }

        public DataTable EqCompNameList
        {
            get { return objEqCompNameList; }
            set
            {
                objEqCompNameList = value;
                RaisePropertyChanged(nameof(EqCompNameList));
            }
        }

        public DataTable EqScripCodeList
        {
            get { return objEqScripCodeList; }
            set
            {
                objEqScripCodeList = value;
                RaisePropertyChanged(nameof(EqScripCodeList));
            }
        }

        public DataTable NEQSeriesList
        {
            get { return dtNEQSeriesList; }
            set
            {
                dtNEQSeriesList = value;
                RaisePropertyChanged(nameof(NEQSeriesList));
            }
        }

        public DataTable NEQSymList
        {
            get { return dtNEQSymList; }
            set
            {
                dtNEQSymList = value;
                RaisePropertyChanged(nameof(NEQSymList));
            }
        }

        public DataTable NEQCompNmList
        {
            get { return dtNEQCompNmList; }
            set
            {
                dtNEQCompNmList = value;
                RaisePropertyChanged(nameof(NEQCompNmList));
            }
        }

        public DataTable EGRScripCdList
        {
            get { return dtEGRScripCdList; }
            set
            {
                dtEGRScripCdList = value;
                RaisePropertyChanged(nameof(EGRScripCdList));
            }
        }

        public DataTable EGRSymList
        {
            get { return dtEGRSymList; }
            set
            {
                dtEGRSymList = value;
                RaisePropertyChanged(nameof(EGRSymList));
            }
        }

        public DataTable EGRCompNmList
        {
            get { return dtEGRCompNmList; }
            set
            {
                dtEGRCompNmList = value;
                RaisePropertyChanged(nameof(EGRCompNmList));
            }
        }

        /// <summary>
        /// Unlike the list properties, this setter raises no notification, so callers read the
        /// property after a search method returns.
        /// </summary>
        public DataTable RowsSelectedOnEnter
        {
            get { return objRowsSelectedOnEnter; }
            set
            {
                objRowsSelectedOnEnter = value;
            }
        }
        /// <summary>
        /// Re-arms all three flags. OnChangeOfNSym can leave changeScripCode false, and a series
        /// change would then skip its refilter until this runs.
        /// </summary>
        public void ResetFlags()
        {
            changeScripCode = true;
            changeSymbol = true;
            changeCompNm = true;
        }


        #region EGR Functionality

        /// <summary>
        /// Raised only by VMEQSymSelected and VMSelectedNSymChngd, after their lookup cascade and
        /// PropertyChanged have finished, so subscribers see the sibling selections already
        /// updated.
        /// </summary>
        public delegate void del_ScriptChanged();
        public event del_ScriptChanged ScriptChanged;

        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged;

        /// <summary>
        /// There is no instance to pass, so the sender is null. The event name and signature follow
        /// the pattern WPF uses for binding to static properties.
        /// </summary>
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged?.Invoke(null, new PropertyChangedEventArgs(propertyName));
        }

        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Handlers run synchronously, so inside a cascade the innermost setter notifies first. For
        /// example, a new scrip code announces the company name and symbol before the scrip code
        /// itself.
        /// </summary>
        private void RaisePropertyChanged(string propertyName = "")
        {
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
        #endregion

        /// <summary>
        /// A single shared UtilityScript instance for every view model. Every lookup below indexes
        /// its DTEXMKTINSTNMwise tables by key.
        /// </summary>
        public static UtilityScript mobjUtilityScip = UtilityScript.GetInstance;
       
        /// <summary>
        /// Guards for the NSE cascade. OnChangeOfSer checks changeScripCode and OnChangeOfNCompNm
        /// checks changeCompNm, and each handler clears the others so that nested setters don't
        /// refilter.
        /// </summary>
        public bool changeScripCode = true;
        public bool changeSymbol = true;
        public bool changeCompNm = true;

        /// <summary>
        /// Doubles single quotes for DataTable.Select string literals, so O'Neil becomes O''Neil
        /// and stays one literal inside the quotes. Null passes through as null.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        #region EGR Functionality
        /// <summary>
        /// Returns true only on the first successful load for NSE or ZALVITRO equity. Any other
        /// call returns false, including an unrecognised exchange.
        /// </summary>
        public bool FillforExchange(string strExch, string strMkt = "Equity")
        {
            if (strExch == BowConstants.EX_NSE)
            {
                if (mobjUtilityScip != null)
                {
                    if (mobjUtilityScip.DTEXMKTINSTNMwise != null)
                    {
                        string TABLE_NAME_NSE = BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_";
                        int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
                        // The NSE series list comes from a separate table keyed "Series", not from
                        // the equity table.
                        int IndexNSESer = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf("Series");
                        // NEQSymList being null marks the first call. Later calls fall through to
                        // reselecting the first series.
                        if (IndexNSE >= 0 && NEQSymList == null)
                        {
                            DataTable dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable(true, "displayname");
                            NEQCompNmList = dt;
                            DataTable dt1 = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable(true, "symbol");
                            NEQSymList = dt1;
                            // Assigns the DataSet's own Series table object rather than a
                            // distinct-value copy.
                            NEQSeriesList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSESer];
                            return true;
                        }
                        else
                        {
                            // Clearing to null first makes the next assignment differ from the
                            // stored value, so OnChangeOfSer runs again even when the first series
                            // was already selected.
                            VMSelectedSerChngd = null;
                            VMSelectedSerChngd = dtNEQSeriesList.Rows[0]["Series"].ToString();
                        }
                    }
                }
                return false;
            }
            else if (strExch == BowConstants.EX_ZALVITRO)
            {
                if (mobjUtilityScip != null)
                {
                    if (mobjUtilityScip.DTEXMKTINSTNMwise != null)
                    {
                        if (strMkt == BowConstants.MKT_EQUITY)
                        {
                            string TABLE_NAME_NSE = BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_";
                            int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
                            // As for NSE, a null EqSymList marks the first load. Afterwards the
                            // first scrip code is reselected, which does nothing if it is already
                            // the current selection.
                            if (IndexNSE >= 0 && EqSymList == null)
                            {
                                EqScripCodeList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Token", true, "ScripCode");
                                EqSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Symbol", true, "symbol");
                                EqCompNameList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("Name", true, "DisplayName");
                                return true;
                            }
                            else
                                VMSelectedCdChngd = objEqScripCodeList.Rows[0]["ScripCode"].ToString();
                        }
                        if (strMkt == BowConstants.MKT_EGR)
                        {
                            string TABLE_NAME_NSE = BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_";
                            int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_");
                            // The EGR branch fills its lists without returning true, so the method
                            // reports false after an EGR load as well.
                            if (IndexNSE >= 0 && EGRSymList == null)
                            {
                                EGRScripCdList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("EGRID", true, "ScripCode");
                                EGRSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("NNBFUT", true, "symbol");
                                EGRCompNmList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].DefaultView.ToTable("underlyingname", true, "DisplayName");
                            }
                            else
                            {
                                // Reselects the first EGR scrip code, running
                                // OnChangeOfEGRScripCode only if the value differs from the
                                // current one.
                                VMSelectedEGRCdChngd = dtEGRScripCdList.Rows[0]["ScripCode"].ToString();
                            }
                        }
                    }
                }
                return false;
            }
            else
            {
                return false;
            }
        }
        #endregion

        #region EGR Visible

        private string ddlEGR;
        /// <summary>
        /// Visibility is held as a string and is only stored and announced here; nothing in this
        /// class reads it.
        /// </summary>
        public string ddlEGRVisible
        {
            get { return ddlEGR; }
            set
            {
                ddlEGR = value;
                RaisePropertyChanged(nameof(ddlEGRVisible));
            }
        }
        #endregion

        #region NEQ Visible
        private string ddlNEQ;
        public string ddlNEQVisible
        {
            get { return ddlNEQ; }
            set
            {
                ddlNEQ = value;
                RaisePropertyChanged(nameof(ddlNEQVisible));
            }
        }
        #endregion

        #region EQ Visible
        private string ddlEQ;
        public string ddlEQVisible
        {
            get { return ddlEQ; }
            set
            {
                ddlEQ = value;
                RaisePropertyChanged(nameof(ddlEQVisible));
            }
        }
        #endregion

        #region EGR ComboBoxes
        private string _VMSelectedEGRCdChngd;
        public string VMSelectedEGRCdChngd

        {
            get { return _VMSelectedEGRCdChngd; }
            set
            {
                // The field is stored before the handler runs, so when the cascade sets this
                // property back to the same value the equality check returns at once. Null clears
                // the field without a lookup or notification.
                if (value != null && _VMSelectedEGRCdChngd != value)
                {
                    _VMSelectedEGRCdChngd = value;
                    OnChangeOfEGRScripCode(_VMSelectedEGRCdChngd);
                    RaisePropertyChanged(nameof(VMSelectedEGRCdChngd));
                }
                else if(value == null)
                    _VMSelectedEGRCdChngd = value;
            }
        }

        /// <summary>
        /// Value must match a row of the ZALVITRO EGR table, and the first match is used. Columns are
        /// read by position: 0 is the symbol and 1 is the company name.
        /// </summary>
        public void OnChangeOfEGRScripCode(string Value)
        {
            DataRow[] SelectScripCode;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_");
            // Select returns the rows in which ScripCode equals Value. Only the first is used, and
            // with no match indexing [0] throws IndexOutOfRangeException.
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("ScripCode = '" + Value + "'");
            // Setting the symbol runs OnChangeOfEGRSymbol, which sets the company name, and that
            // in turn runs OnChangeOfEGRCompNm. Both then try to set values that are already
            // stored, which stops the chain.
            VMEGRSymSelected = SelectScripCode[0].ItemArray[0].ToString();
            VMEGRCompNameSelected = SelectScripCode[0].ItemArray[1].ToString();
        }


        private string _VMEGRCompNameSelected;
        public string VMEGRCompNameSelected
        {
            get { return _VMEGRCompNameSelected; }
            set
            {
                if (value != null && _VMEGRCompNameSelected != value)
                { 
                    _VMEGRCompNameSelected = value;
                    OnChangeOfEGRCompNm(_VMEGRCompNameSelected);
                    RaisePropertyChanged(nameof(VMEGRCompNameSelected));
                }
                else if(value == null)
                    _VMEGRCompNameSelected = value;
            }
        }

        /// <summary>
        /// Finds the first EGR row with this display name, escaped for quotes, and takes column 0
        /// as the symbol and column 2 as the scrip code.
        /// </summary>
        public void OnChangeOfEGRCompNm(string Value)
        {
            DataRow[] SelectScripCode;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_");
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("displayname = '" + EscapeFilterValue(Value) + "'");
            VMEGRSymSelected = SelectScripCode[0].ItemArray[0].ToString();
            VMSelectedEGRCdChngd = SelectScripCode[0].ItemArray[2].ToString();
        }

        /// <summary>
        /// Finds the first EGR row with this symbol and sets scrip code (column 2) and company name
        /// (column 1) from it.
        /// </summary>
        public void OnChangeOfEGRSymbol(string Value)
        {
            DataRow[] SelectScripCode;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_");
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("symbol = '" + Value + "'");
            VMSelectedEGRCdChngd = SelectScripCode[0].ItemArray[2].ToString();
            VMEGRCompNameSelected = SelectScripCode[0].ItemArray[1].ToString();
        }

        private string _VMEGRSymSelected;
        public string VMEGRSymSelected
        {
            get { return _VMEGRSymSelected; }
            set
            {
                if (value != null && _VMEGRSymSelected != value)
                {
                    _VMEGRSymSelected = value;
                    OnChangeOfEGRSymbol(_VMEGRSymSelected);
                    RaisePropertyChanged(nameof(VMEGRSymSelected));
                }
                else if(value == null)
                    _VMEGRSymSelected = value;
            }
        }

        #endregion
        #region EQ Comboboxes and Other Things
        private string _VMSelectedCdChngd;
        public string VMSelectedCdChngd

        {
            get { return _VMSelectedCdChngd; }
            set
            {
                // Same store-then-lookup pattern as the EGR setters, for the ZALVITRO equity scrip
                // code.
                if (value != null && _VMSelectedCdChngd != value)
                {
                    _VMSelectedCdChngd = value;
                    OnChangeOfScripCode(_VMSelectedCdChngd);
                    RaisePropertyChanged(nameof(VMSelectedCdChngd));
                }
                else if(value == null)
                    _VMSelectedCdChngd = value;
            }
        }

        /// <summary>
        /// ID is set from column 4 by the equity and NSE lookups. Group is set from column 5 by the
        /// equity lookups only, so an NSE selection leaves Group unchanged.
        /// </summary>
        string _ID;
        public string ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
            }
        }

        string _Group;
        public string Group
        {
            get { return _Group; }
            set
            {
                _Group = value;
            }
        }

        /// <summary>
        /// Value must match a ZALVITRO equity row. Column positions used are 0 symbol, 1 company name, 2
        /// scrip code, 4 ID and 5 Group.
        /// </summary>
        public void OnChangeOfScripCode(string Value)
        {
            DataRow[] SelectSymbol;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");

            SelectSymbol = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("ScripCode = '" + Value + "'");
            // The symbol assignment runs OnChangeOfSymbol, which sets the company name and so runs
            // OnChangeOfCompNm, before the company name is assigned here. That second assignment
            // then finds the value already stored.
            VMEQSymSelected = SelectSymbol[0].ItemArray[0].ToString();
            VMEQCompNameSelected = SelectSymbol[0].ItemArray[1].ToString();
            ID = SelectSymbol[0].ItemArray[4].ToString();
            Group = SelectSymbol[0].ItemArray[5].ToString();
        }


        /// <summary>
        /// Takes the first equity row with this symbol, then sets the scrip code, company name, ID
        /// and Group from it.
        /// </summary>
        public void OnChangeOfSymbol(string Value)
        {
            DataRow[] SelectScripCode;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("symbol = '" + Value + "'");
            VMSelectedCdChngd = SelectScripCode[0].ItemArray[2].ToString();
            VMEQCompNameSelected = SelectScripCode[0].ItemArray[1].ToString();
            ID = SelectScripCode[0].ItemArray[4].ToString();
            Group = SelectScripCode[0].ItemArray[5].ToString();
        }

        /// <summary>
        /// Matches on the escaped display name. If several rows share a name, the first row decides
        /// the symbol and scrip code.
        /// </summary>
        public void OnChangeOfCompNm(string Value)
        {
            DataRow[] SelectScripCode;
            int IndexZALVITRO = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexZALVITRO].Select("displayname = '" + EscapeFilterValue(Value) + "'");
            VMEQSymSelected = SelectScripCode[0].ItemArray[0].ToString();
            VMSelectedCdChngd = SelectScripCode[0].ItemArray[2].ToString();
            ID = SelectScripCode[0].ItemArray[4].ToString();
            Group = SelectScripCode[0].ItemArray[5].ToString();
        }

        private string _VMEQSymSelected;
        public string VMEQSymSelected
        {
            get { return _VMEQSymSelected; }
            set
            {
                // ScriptChanged fires only after the symbol lookup and its nested setters have
                // finished.
                if (value != null && _VMEQSymSelected != value)
                {
                    _VMEQSymSelected = value;
                    OnChangeOfSymbol(_VMEQSymSelected);
                    RaisePropertyChanged(nameof(VMEQSymSelected));
                    ScriptChanged?.Invoke();
                }
                else if(value == null)
                    _VMEQSymSelected = value;
            }
        }

        private string _VMEQCompNameSelected;
        public string VMEQCompNameSelected
        {
            get { return _VMEQCompNameSelected; }
            set
            {
                if (value != null && _VMEQCompNameSelected != value)
                { 
                    _VMEQCompNameSelected = value;
                    OnChangeOfCompNm(_VMEQCompNameSelected);
                    RaisePropertyChanged(nameof(VMEQCompNameSelected));
                }
                else if(value == null)
                    _VMEQCompNameSelected = value;
            }
        }

        /// <summary>
        /// Unlike VMSelectedSerChngd, this only stores and announces the value and triggers no
        /// lookup.
        /// </summary>
        private string _SelectedSerChngd;
        public string SelectedSerChngd
        {
            get { return _SelectedSerChngd; }
            set
            {
                if (value != null && _SelectedSerChngd != value)
                {
                    _SelectedSerChngd = value;
                    RaisePropertyChanged(nameof(SelectedSerChngd));
                }
                else if(value == null)
                    _SelectedSerChngd = value;
            }
        }

        private string _VMSelectedSerChngd;
        public string VMSelectedSerChngd
        {
            get { return _VMSelectedSerChngd; }
            set
            {
                // A new series runs OnChangeOfSer, which refilters the NSE symbol and company
                // lists.
                if (value != null && _VMSelectedSerChngd != value)
                { 
                    _VMSelectedSerChngd = value;
                    OnChangeOfSer(_VMSelectedSerChngd);
                    RaisePropertyChanged(nameof(VMSelectedSerChngd));
                }
                else if(value == null)
                   _VMSelectedSerChngd = value;
            }
        }

        /// <summary>
        /// Needs FillforExchange for NSE to have filled the NSE lists first, because the old list
        /// tables are cleared through their fields. With no rows for the series, the lists and
        /// selections are left unchanged.
        /// </summary>
        public void OnChangeOfSer(string Value)
        {
            {
                if (changeScripCode)
                {
                    // Turns off the symbol and company cascades while the lists are rebuilt from
                    // the series rows.
                    changeSymbol = false;
                    changeCompNm = false;
                    DataRow[] SelectScripCode;
                    int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
                    SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].Select("series = '" + Value + "'");
                    if (SelectScripCode.Count() > 0)
                    {
                        // Empties the old table before the property is given a new distinct-symbol
                        // table built from the series rows.
                        dtNEQSymList.Clear();
                        DataTable dt = SelectScripCode.CopyToDataTable();
                        NEQSymList = dt.DefaultView.ToTable(true, "symbol");
                        // Selecting the first symbol runs OnChangeOfNSym, which sets the company
                        // name and ID for that symbol within the current series.
                        VMSelectedNSymChngd = SelectScripCode[0].ItemArray[0].ToString();
                        dtNEQCompNmList.Clear();
                        NEQCompNmList = dt.DefaultView.ToTable(true, "displayname");
                        // If this equals the name that the symbol cascade already set, the setter
                        // does nothing.
                        VMSelectedNCompNmChngd = SelectScripCode[0].ItemArray[1].ToString();
                    }
                }
                // Re-armed whether or not the series refilter ran, so a call that skipped the
                // refilter clears the block for the next series change.
                changeScripCode = true;
            }
        }

        /// <summary>
        /// Stores and announces only, with no lookup, unlike VMSelectedNSymChngd.
        /// </summary>
        private string _SelectedNSymChngd;
        public string SelectedNSymChngd
        {

            get { return _SelectedNSymChngd; }
            set
            {
                if (value != null && _SelectedNSymChngd != value)
                {
                    _SelectedNSymChngd = value;
                    RaisePropertyChanged(nameof(SelectedNSymChngd));
                }
                else if(value == null)
                    _SelectedNSymChngd = value;
            }
        }

        private string _VMSelectedNSymChngd;
        public string VMSelectedNSymChngd
        {
            get { return _VMSelectedNSymChngd; }
            set
            {
                if (value != null && _VMSelectedNSymChngd != value)
                {
                    _VMSelectedNSymChngd = value;
                    OnChangeOfNSym(_VMSelectedNSymChngd);
                    RaisePropertyChanged(nameof(VMSelectedNSymChngd));
                    // Raised after OnChangeOfNSym has set the company name and ID.
                    ScriptChanged?.Invoke();
                }
                else if(value == null)
                    _VMSelectedNSymChngd = value;
            }
        }

        /// <summary>
        /// Both flags are cleared so that the nested company-name setter skips its own lookup.
        /// changeCompNm is set true again only if the company name actually changed, because only
        /// then does OnChangeOfNCompNm run. changeScripCode stays false.
        /// </summary>
        public void OnChangeOfNSym(string Value)
        {
            changeScripCode = false;
            changeCompNm = false;
            DataRow[] SelectScripCode;
            int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            // Both conditions must hold. For example, symbol "ABC" with series "X" matches only
            // rows where symbol is ABC and series is X.
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].Select("symbol = '" + Value + "' and series = '" + VMSelectedSerChngd + "'");
           if (SelectScripCode.Count() > 0)
            {
                VMSelectedNCompNmChngd = SelectScripCode[0].ItemArray[1].ToString();
                ID = SelectScripCode[0].ItemArray[4].ToString();
            }
            // Signals that the symbol lookup has finished. The other flags are left as the steps
            // above set them.
            changeSymbol = true;
        }

        /// <summary>
        /// Runs the same lookup as OnChangeOfNSym whether or not the symbol value changed, and
        /// leaves changeSymbol untouched.
        /// </summary>
        public void SelectIdProperlyAfterSymbolChange(string Value)
        {
            changeScripCode = false;
            changeCompNm = false;
            DataRow[] SelectScripCode;
            int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].Select("symbol = '" + Value + "' and series = '" + VMSelectedSerChngd + "'");
            if (SelectScripCode.Count() > 0)
            {
                VMSelectedNCompNmChngd = SelectScripCode[0].ItemArray[1].ToString();
                ID = SelectScripCode[0].ItemArray[4].ToString();
            }
        }

        /// <summary>
        /// Stores and announces only, with no lookup, unlike VMSelectedNCompNmChngd.
        /// </summary>
        private string _SelectedNCompNmChngd;
        public string SelectedNCompNmChngd
        {
            get { return _SelectedNCompNmChngd; }
            set
            {
                if (value != null && _SelectedNCompNmChngd != value)
                {
                    _SelectedNCompNmChngd = value;
                    RaisePropertyChanged(nameof(SelectedNCompNmChngd));
                }
                else if(value == null)
                    _SelectedNCompNmChngd = value;
            }
        }

        private string _VMSelectedNCompNmChngd;
        public string VMSelectedNCompNmChngd
        {
            get { return _VMSelectedNCompNmChngd; }
            set
            {
                if (value != null && _VMSelectedNCompNmChngd != value)
                { 
                    _VMSelectedNCompNmChngd = value;
                    OnChangeOfNCompNm(_VMSelectedNCompNmChngd);
                    RaisePropertyChanged(nameof(VMSelectedNCompNmChngd));
                }
                else if(value == null)
                    _VMSelectedNCompNmChngd = value;
            }
        }

        /// <summary>
        /// Fills RowsSelectedOnEnter from one exchange and market table. The filter mode picks the
        /// column and the match style: symbol by prefix; company name and series (over
        /// instrumentname) by substring; expiry by substring or exact value; ALL for every row. An
        /// unrecognised mode selects nothing.
        /// </summary>
        public void GetScripsAsperFilter(int Exchvalue, int Mkt, string txtSymbol, string txtFilter)
        {
            DataRow[] rows = null;
            DataTable dt;
            string symbol = EscapeFilterValue(txtSymbol);
            // For example, Exchvalue 1 and Mkt 2 give the key "1_2_".
            int IndexSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(Exchvalue.ToString() + "_" + Mkt.ToString() + "_");
            // Clone copies only the schema, which is used here just to keep the source table's
            // name.
            dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Clone();
            string strSourceName = dt.TableName;

            if (txtFilter == "symbol")
                rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("symbol like '" + symbol + "%'");
            else if (txtFilter == BowConstants.COMPANY_NM)
                rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("displayname like '%" + symbol + "%'");
            else if (txtFilter == BowConstants.EXPIRY_DATE)
            {
                // With a "%" present, the text between the first and second "%" is matched
                // exactly. For example, "%VAL%" splits into "", "VAL", "" and matches expirydate =
                // 'VAL'.
                if (symbol.Contains("%"))
                {
                    symbol = symbol.Split('%')[1];
                    rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("expirydate = '" + symbol + "'");
                }
                else
                    rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("expirydate like '%" + symbol + "%'");
            }
            else if (txtFilter == "Series")
                rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("instrumentname like '%" + symbol + "%'");
            else if (txtFilter == BowConstants.ALL)
                rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select();

            // With no match, RowsSelectedOnEnter keeps its previous rows. The result is named
            // after the source table so callers can tell which table it came from.
            if (rows != null && rows.Length > 0)
            {
                dt = rows.CopyToDataTable();
                dt.TableName = strSourceName;
                RowsSelectedOnEnter = dt;
            }

        }
        /// <summary>
        /// Skipped when a symbol or series cascade has cleared changeCompNm, but it always ends by
        /// setting changeCompNm true again.
        /// </summary>
        public void OnChangeOfNCompNm(string Value)
        {
            if (changeCompNm)
            {
                changeScripCode = false;
                changeSymbol = false;
                DataRow[] SelectScripCode;
                int IndexNSE = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
                SelectScripCode = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexNSE].Select("displayname = '" + EscapeFilterValue(Value) + "' and series = '" + VMSelectedSerChngd + "'");
                if (SelectScripCode.Count() > 0)
                {
                    DataTable dt = SelectScripCode.CopyToDataTable();
                    // Setting the symbol runs OnChangeOfNSym. Its company-name assignment finds
                    // this name already stored and does nothing, so the chain stops there.
                    VMSelectedNSymChngd = SelectScripCode[0].ItemArray[0].ToString();
                    ID = SelectScripCode[0].ItemArray[4].ToString();
                }
            }
            changeCompNm = true;
        }

        /// <summary>
        /// Prefix search on ZALVITRO equity symbols. Typing "AB" matches every symbol starting with AB.
        /// With no match, the previous rows are kept.
        /// </summary>
        public void OnZALVITROSymbolKeyDown(string txtSymbol)
        {
            DataRow[] rows;
            DataTable dt;
            string symbol = EscapeFilterValue(txtSymbol);
            // The "%" is added after escaping, so it acts as the LIKE wildcard and the typed text
            // is used as a prefix.
            symbol += "%";
            int IndexSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Clone();
            string strSourceName = dt.TableName;

            rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("symbol like '" + symbol + "'");
            if (rows.Length > 0)
            {
                dt = rows.CopyToDataTable();
                // The result table takes the source table's key as its name, as in
                // GetScripsAsperFilter.
                dt.TableName = strSourceName;
                RowsSelectedOnEnter = dt;
            }
        }

        /// <summary>
        /// Same prefix search as the ZALVITRO version, over the NSE equity table, with series ignored.
        /// </summary>
        public void OnNSESymbolKeyDown(string txtSymbol)
        {
            DataRow[] rows;
            DataTable dt;
            string symbol = EscapeFilterValue(txtSymbol);
            symbol += "%";
            // Keyed on the NSE equity table, so the rows can span several series for the same
            // symbol.
            int IndexSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_NSE_VALUE + "_" + BowConstants.MKT_EQUITY_VALUE + "_");
            dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Clone();
            string strSourceName = dt.TableName;

            rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("symbol like '" + symbol + "'");
            if (rows.Length > 0)
            {
                dt = rows.CopyToDataTable();
                dt.TableName = strSourceName;
                RowsSelectedOnEnter = dt;
            }
        }

        /// <summary>
        /// Same prefix search over the ZALVITRO EGR table.
        /// </summary>
        public void OnEGRSymbolKeyDown(string txtSymbol)
        {
            DataRow[] rows;
            DataTable dt;
            string symbol = EscapeFilterValue(txtSymbol);
            symbol += "%";

            // Keyed on the ZALVITRO EGR table, and otherwise the same as the other key-down
            // searches.
            int IndexSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(BowConstants.EX_ZALVITRO_VALUE + "_" + BowConstants.MKT_EGR_VALUE + "_");
            dt = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Clone();
            string strSourceName = dt.TableName;

            rows = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[IndexSource].Select("symbol like '" + symbol + "'");

            if (rows.Length > 0)
            {
                dt = rows.CopyToDataTable();
                dt.TableName = strSourceName;
                RowsSelectedOnEnter = dt;
            }
        }
        #endregion
    }
}
