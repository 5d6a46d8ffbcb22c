/*
 * Drives a cascading derivative contract picker. Choosing an instrument loads its symbol table,
 * and the first symbol selects an expiry list. The first expiry then loads strike prices, and
 * choosing a strike loads option types and selects the first one. Every list comes from the
 * UtilityScript instance, with ExchangeId and MarketId converted to integers, so these and
 * DataTableType must be set before an instrument is chosen. Setters chain into one another and
 * raise PropertyChanged with constant names.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows;
using Utilities;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel.UserControlVM
{
    public class DervControlVM : INotifyPropertyChanged
    {
        #region "Implement INotifyPropertyChanged Interface"
        public event PropertyChangedEventHandler PropertyChanged;

        private void NotifyPropertyChanged(string opPropertyName = "")
        {
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                var e = new PropertyChangedEventArgs(opPropertyName);
                PropertyChanged(this, e);
            }

        }
        #endregion

        public DervControlVM()
        {
            this.DerivativeVisb = Constants.HIDDEN;
        }
        
        private DataTable DervSymListControl;
        public DataTable DervSymList
        {
            get { return DervSymListControl; }
            set
            {
                DervSymListControl = value;
                NotifyPropertyChanged(Constants.MDERVSYMLIST);
            }
        }

        private String _exchangeId;
        public String ExchangeId
        {
            get { return _exchangeId; }
            set { _exchangeId = value; }
        }

        private String _mktId;
        public String MarketId
        {
            get { return _mktId; }
            set { _mktId = value; }
        }

        /// <summary>
        /// Obtained through UtilityScript.GetInstance, and every list lookup in this class goes
        /// through it.
        /// </summary>
        public UtilityScript mobjUtilityScip = UtilityScript.GetInstance;

        public void getInstNames()
        {
            // The list is filtered only when the text of the current call stack contains
            // Constants.COMBINATION. In that case the CASH, TERM and VALUE entries are removed.
            if (new System.Diagnostics.StackTrace().ToString().Contains(Constants.COMBINATION))
            {
                string[] temp = mobjUtilityScip.FetchInstrumentNames(Convert.ToInt32(this.ExchangeId), Convert.ToInt32(this.MarketId), 0);
                if (temp.Contains(Constants.CASH))
                    temp = temp.Where(val => val != Constants.CASH).ToArray();
                if (temp.Contains(Constants.TERM))
                    temp = temp.Where(val => val != Constants.TERM).ToArray();
                if (temp.Contains(Constants.VALUE))
                    temp = temp.Where(val => val != Constants.VALUE).ToArray();
                this.INSTType = temp;
            }
            else
                this.INSTType = mobjUtilityScip.FetchInstrumentNames(Convert.ToInt32(this.ExchangeId), Convert.ToInt32(this.MarketId), 0);

        }

        public string[] getExpiryDates(String DervSymSelected)
        {

            // Expiries are looked up for the given symbol under the current InstNmChngd, so the
            // instrument must already be set.
            return mobjUtilityScip.GetExpiryDates(Convert.ToInt32(this.ExchangeId), Convert.ToInt32(this.MarketId), DervSymSelected, this.InstNmChngd, false, true);
        }

        public string[] getStrikePrices(String DervSymSelected, String ExpdateSelected)
        {

            string strLongMonthDate = "";
            Int64 strLongInputDate = 0;

            // The chosen expiry text is turned into its long form, which must parse as Int64 or
            // Convert.ToInt64 throws. Strike prices are then fetched for symbol, instrument and
            // that value.
            strLongMonthDate = mobjUtilityScip.GetLongExpiryDateForScript(Convert.ToInt32(this.ExchangeId), ExpdateSelected, this.MarketId.ToString());
            strLongInputDate = Convert.ToInt64(strLongMonthDate);
            return mobjUtilityScip.GetStrikePrices(Convert.ToInt32(this.ExchangeId), DervSymSelected, this.InstNmChngd, strLongInputDate, Convert.ToInt32(this.MarketId), false);
        }

        public string[] GetOptionTypes(String DervSymSelected, String ExpdateSelected)
        {
            string strLongMonthDate = "";
            Int64 strLongInputDate = 0;
            strLongMonthDate = mobjUtilityScip.GetLongExpiryDateForScript(Convert.ToInt32(this.ExchangeId), ExpdateSelected, this.MarketId.ToString());
            strLongInputDate = Convert.ToInt64(strLongMonthDate);
            // Uses the same expiry conversion as getStrikePrices, but this lookup takes exchange
            // and market ids as strings.
            return mobjUtilityScip.GetOptionTypes(this.ExchangeId.ToString(), DervSymSelected, this.InstNmChngd, strLongInputDate, this.MarketId.ToString(), false);

        }





        string _derivSymSelected;
        public string DervSymSelected
        {
            get { return _derivSymSelected; }
            set
            {
                // A new value raises a notification. Null is stored silently, and a repeated value
                // does nothing.
                if (value != null)
                {
                    if (_derivSymSelected != value)
                    {
                        _derivSymSelected = value;
                        NotifyPropertyChanged(Constants.MDERVSYMSELECTED);
                    }
                }
                else if (value == null)
                    _derivSymSelected = value;
            }

        }

        string[] _isinType;
        public string[] INSTType
        {
            get { return _isinType; }
            set
            {
                _isinType = value;
                NotifyPropertyChanged(Constants.MISINTYPE);
            }

        }

        string[] _expList;
        public string[] EXPList
        {
            get { return _expList; }
            set
            {
                _expList = value;
                
                NotifyPropertyChanged(Constants.MEXPLIST);
            }
        }

        string _selectedOption;
        public string VMselectedOption
        {
            get { return _selectedOption; }
            set
            {
                // A non-null value stores the symbol, reloads its expiries and preselects the
                // first, which sets off the strike-price load. Null keeps the current symbol by
                // reading its own getter, then repeats the reload without notifying. Either way
                // EXPList must be non-empty, or [0] throws.
                if (value != null)
                {
                    _selectedOption = value;

                    EXPList = getExpiryDates(_selectedOption);
                    NotifyPropertyChanged(Constants.MVMSELECTEDOPTION);
                    ExpDateSelected = EXPList[0].ToString();
                }
                else
                {
                    _selectedOption = VMselectedOption;
                    EXPList = getExpiryDates(_selectedOption);
                    ExpDateSelected = EXPList[0].ToString();

                }
            }
        }

        string _InstrumList;
        public string VMInstrumentSelected
        {
            get { return _InstrumList; }
            set
            {
                _InstrumList = value;
                // The value is always stored and announced, but InstNmChngd is reassigned only
                // when it differs, so picking the same instrument again does not reload the symbol
                // table.
                if (value != InstNmChngd)
                InstNmChngd = value;
                NotifyPropertyChanged(Constants.MVMINSTRUMENTSELECTED);
            }
        }
        string[] _OptionType;
        public string[] OptionType
        {
            get
            {
                return _OptionType;
            }
            set
            {
                _OptionType = value;
                NotifyPropertyChanged(Constants.OPTIONTYPE);
                // The first option type is selected automatically. A null array leaves the
                // previous selection in place, and an empty one throws on [0].
                if (value != null)
                    VMOptionTypeSelected = value[0];
                
            }
        }

        string _OptionTypeSel;
        public string VMOptionTypeSelected
        {
            get { return _OptionTypeSel; }
            set
            {
                _OptionTypeSel = value;
                NotifyPropertyChanged(Constants.MVMOPTIONTYPESELECTED);
            }
        }

        string _strikePrcSelected;
        public string StrikePrcSelected
        {
            get { return _strikePrcSelected; }
            set
            {
                // The current option-type array is emptied in place first, even when the same
                // strike is set again. Its elements become null without any notification.
                if (OptionType != null)
                {
                    Array.Clear(OptionType,0,OptionType.Length);
                }
                if (value != null)
                {
                    if (_strikePrcSelected != value)
                    {
                        _strikePrcSelected = value;
                        // Option types load only when a concrete expiry is selected. With no
                        // expiry, or ALL, the cleared array stays.
                        if (_expdateSelected != null && _expdateSelected != Constants.ALL)
                        {
                            OptionType = GetOptionTypes(_selectedOption, _expdateSelected);
                        }
                        NotifyPropertyChanged(Constants.MSTRIKEPRCSELECTED);
                    }
                }
                else if (value == null)
                    _strikePrcSelected = value;
            }
        }

        string[] _StrikePrice;
        public string[] StrikePrice
        {
            get { return _StrikePrice; }
            set
            {
                _StrikePrice = value;
                NotifyPropertyChanged(Constants.MSTRIKEPRICE);
            }

        }

        string _expdateSelected;
        public string ExpDateSelected
        {
            get { return _expdateSelected; }
            set
            {
                // Unless ALL is chosen, the old strike array is nulled element by element and a
                // new one is fetched for the current symbol and this expiry. Choosing ALL keeps
                // the old strikes and skips the lookup.
                if (StrikePrice != null && value != Constants.ALL)
                {
                    Array.Clear(StrikePrice, 0, StrikePrice.Length);
                }
                if (value != null)
                {
                    _expdateSelected = value;
                    
                    NotifyPropertyChanged(Constants.MEXPDATESELECTED);
                    if (value != Constants.ALL)
                        StrikePrice = getStrikePrices(_selectedOption, value);
                    _expdateSelected = value;
                }
                else if (value == null)
                {
                    _expdateSelected = value;
                }
            }
        }

        string _dervitvisb;
        public string DerivativeVisb
        {
            get { return _dervitvisb; }
            set
            {
                _dervitvisb = value;
                NotifyPropertyChanged(Constants.DERIVATIVEVISB);
            }
        }

        

        string _dataTableType;
        /// <summary>
        /// Raises no notification and only picks the table-key prefix in InstNmChngd, so it must be
        /// set before the instrument.
        /// </summary>
        public string DataTableType
        {
            get { return _dataTableType; }
            set { _dataTableType = value; }
        }

        string _InstNmChngd;
        public string InstNmChngd
        {
            get { return _InstNmChngd; }
            set
            {
                if (value != null)
                {
                    _InstNmChngd = value;
                    // Instrument names containing CONTRACTPREVEXP reset both the strike and
                    // option-type arrays to null before the reload.
                    if (_InstNmChngd.Contains(Constants.CONTRACTPREVEXP))
                    {
                        StrikePrice = null;
                        OptionType = null;
                    }
                    // The key joins ExchangeId, MarketId and the instrument with
                    // Constants.UNDERSCORE. DataTableType is put in front except for INSTNMWISE,
                    // the BULLION or MCX exchanges, and MCXSX on the ComRt or MCX market. Example:
                    // exchange 1, market 2 and instrument X give 1, 2, X joined, or DataTableType,
                    // 1, 2, X otherwise.
                    if (DataTableType == Constants.INSTNMWISE || ExchangeId == InstrumentActions.BULLION.ToString() || ExchangeId == InstrumentActions.MCX.ToString() || (ExchangeId == InstrumentActions.MCXSX.ToString() && (MarketId == DerivativeMarkets.ComRt.ToString() || MarketId == InstrumentActions.MCX.ToString())))
                    {
                        DervSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[this.ExchangeId + Constants.UNDERSCORE + this.MarketId + Constants.UNDERSCORE + _InstNmChngd];
                    }
                    else
                    {
                        DervSymList = mobjUtilityScip.DTEXMKTINSTNMwise.Tables[DataTableType + Constants.UNDERSCORE + this.ExchangeId + Constants.UNDERSCORE + this.MarketId + Constants.UNDERSCORE + _InstNmChngd];
                    }
                    // The first cell of the first row becomes the selected symbol, which sets off
                    // the expiry and strike loads before this property's own notification. The
                    // table must exist and hold a row, since the Tables indexer gives null for an
                    // unknown name.
                    VMselectedOption = DervSymList.Rows[0].ItemArray[0].ToString();

                    NotifyPropertyChanged(Constants.MINSTNMCHNGD);
                }
                else if (value == null)
                    _InstNmChngd = value;
            }
        }
    }
    
}
