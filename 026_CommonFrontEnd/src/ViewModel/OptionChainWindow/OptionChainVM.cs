/*
 * Builds an option chain from the choices made in the derivative contract selector and tracks
 * which contract the user has picked from it. The exchange and market setters turn the chosen
 * names into ids and push them into the selector. A new symbol rebuilds the futures list, with one
 * row per expiry that has a contract, and empties the strike list. A new expiry then builds one
 * row per strike, tagging each row with the code of that expiry's future. Prices come from the
 * broadcast memory once, when the rows are built. The double-click handlers set the three checked
 * flags and the selected items.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Model.OptionChainWindow;
using CommonFrontEnd.View.UserControls;
using CommonFrontEnd.ViewModel.UserControlVM;
using Utilities;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel.OptionChainWindow
{
    /// <summary>
    /// View model of the option chain: for the underlying, expiry and instrument chosen in the
    /// derivative contract selector, one row per strike with its call and put (scrip codes and
    /// last traded prices from the broadcast), and the underlying's futures. A double click on a
    /// row marks the future, the call or the put as the selection that the key-mapped functions of
    /// the window (market by price, order and trade book) act on.
    /// </summary>
    public class OptionChainVM : BaseViewModel
    {
        private static readonly UtilityScript mobjUtilityScript = UtilityScript.GetInstance;
        private static readonly UtilityEMS mobjUtilityEMS = UtilityEMS.GetInstance;

        public Brush ThemeBrush { get; set; }
        public Color ThemeBrushColor { get; set; }
        public Brush ThemeFontBrush { get; set; }
        public Color ThemeFontBrushColor { get; set; }

        private DataGrid _futDataGrid;
        private DataGrid _optDataGrid;

        /// <summary>The grid of the futures; dataGridFut is the same grid.</summary>
        public DataGrid futDataGrid
        {
            get { return _futDataGrid; }
            // Assigning a grid binds it to the get-only collection; the handlers clear and refill
            // that collection in place, so the grid never needs binding again.
            set { _futDataGrid = value; if (value != null) value.ItemsSource = FutureChain; }
        }

        /// <summary>The grid of the strikes; dataGridOpt is the same grid.</summary>
        public DataGrid optDataGrid
        {
            get { return _optDataGrid; }
            set { _optDataGrid = value; if (value != null) value.ItemsSource = OptionChainList; }
        }

        public DataGrid dataGridFut => futDataGrid;
        public DataGrid dataGridOpt => optDataGrid;

        public DervContractSelector optionChainContractSelector { get; set; }
        public Window OptionChainWindow { get; set; }

        public ObservableCollection<string> ListExchanges { get; } = new ObservableCollection<string>();
        public ObservableCollection<string> ListMarkets { get; } = new ObservableCollection<string>();
        public ObservableCollection<FutureChainModel> FutureChain { get; } = new ObservableCollection<FutureChainModel>();
        public ObservableCollection<OptionChainModel> OptionChainList { get; } = new ObservableCollection<OptionChainModel>();

        /// <summary>
        /// Every script lookup in this class reads these ids, so the exchange and market must be
        /// set before a symbol or expiry is chosen.
        /// </summary>
        public int CurrentExchangeId { get; set; }
        public int CurrentMarketId { get; set; }

        /// <summary>
        /// After either double-click handler runs, at most one of these flags is true.
        /// </summary>
        public bool isFutureChecked { get; set; }
        public bool isCallChecked { get; set; }
        public bool isPutChecked { get; set; }

        public OptionChainModel SelectedItemOptionChain { get; set; }
        public FutureChainModel SelectedItemFutureChain { get; set; }

        /// <summary>The underlying index of the chain (its id) and its market; the host keeps AssetValue up to date.</summary>
        public object UnderlyingAssetInternalToken { get; set; }
        public object UnderlyingMarketId { get; set; }

        private double _AssetValue;
        public double AssetValue
        {
            get { return _AssetValue; }
            set { _AssetValue = value; NotifyPropertyChanged(); }
        }

        /// <summary>The exchanges the user may trade on.</summary>
        public static string[] getEXCHANGES()
        {
            return mobjUtilityEMS.GetValidExchanges(false);
        }

        private string _bExchangeSelectedValue;
        public string bExchangeSelectedValue
        {
            get { return _bExchangeSelectedValue; }
            set
            {
                _bExchangeSelectedValue = value;
                // Val turns a name with no numeric id into 0, so an unknown exchange gives
                // CurrentExchangeId 0 rather than an exception.
                CurrentExchangeId = Convert.ToInt32(Val(mobjUtilityEMS.GetExchangeId(value)));
                if (optionChainContractSelector != null)
                {
                    // Until the selector is assigned, only CurrentExchangeId is stored; the
                    // selector gets the id only from a later set. It takes the id both as a number
                    // and, in its view model, as text.
                    optionChainContractSelector.ExchangeId = CurrentExchangeId;
                    optionChainContractSelector.objDervControlVM.ExchangeId = CurrentExchangeId.ToString();
                }
                NotifyPropertyChanged();
            }
        }

        private string _bMarketSelectedValue;
        public string bMarketSelectedValue
        {
            get { return _bMarketSelectedValue; }
            set
            {
                _bMarketSelectedValue = value;
                CurrentMarketId = Convert.ToInt32(Val(mobjUtilityEMS.GetMarketId(value)));
                if (optionChainContractSelector != null)
                {
                    optionChainContractSelector.MarketId = CurrentMarketId;
                    optionChainContractSelector.objDervControlVM.MarketId = CurrentMarketId.ToString();
                }
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// For example, "12" gives 12, while "abc", empty or null gives 0.
        /// </summary>
        private static double Val(string pstrValue)
        {
            double ldblValue;
            return double.TryParse(pstrValue, out ldblValue) ? ldblValue : 0;
        }

        /// <summary>
        /// The broadcast rate is held in hundredths, so 123450 becomes 1234.5. A token missing from
        /// the memory gives 0, and the row then shows a zero price instead of failing.
        /// </summary>
        private static double LastTradedPrice(long plngToken)
        {
            ScripDetails lobjDetails;
            return BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)plngToken, out lobjDetails) ? lobjDetails.LastTradeRate_l / Math.Pow(10, 2) : 0;
        }

        /// <summary>A new underlying: its futures, one for each expiry date.</summary>
        public void cmbSymbol_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                DervControlVM lobjSelector = optionChainContractSelector.objDervControlVM;
                // Both lists are cleared before the empty-symbol check, so an empty symbol leaves
                // empty grids rather than the previous underlying's rows.
                FutureChain.Clear();
                OptionChainList.Clear();
                if (string.IsNullOrEmpty(lobjSelector.VMselectedOption))
                    return;
                foreach (string lstrExpiry in lobjSelector.getExpiryDates(lobjSelector.VMselectedOption))
                {
                    // The selector's short expiry text is turned into the long form that GetScript
                    // takes. With no instrument, strike or option type given, the lookup is for
                    // the plain contract of that expiry, and expiries that have none are skipped.
                    string lstrLongExpiry = mobjUtilityScript.GetLongExpiryDateForScript(CurrentExchangeId, lstrExpiry, CurrentMarketId);
                    IScript lobjScript = mobjUtilityScript.GetScript(CurrentExchangeId, CurrentMarketId, lobjSelector.VMselectedOption, null, lstrLongExpiry, null, null);
                    if (lobjScript == null)
                        continue;
                    // The price is read once here and nothing in this class refreshes it
                    // afterwards. ExpiryDate keeps the short text so that the expiry handler can
                    // match rows against it.
                    FutureChain.Add(new FutureChainModel { ScripCode = lobjScript.Token, ScripId = lobjScript.Id.ToString(), ExpiryDate = lstrExpiry, LTP = LastTradedPrice(lobjScript.Token) });
                }
            }
            catch (Exception ex)
            {
                // Only the message is logged, so the futures list may be left partly filled.
                Infrastructure.Logger.WriteLog("OptionChainVM:cmbSymbol_SelectionChanged " + ex.Message);
            }
        }

        /// <summary>A new expiry date: one row per strike, with the call and the put of that strike.</summary>
        public void cmbExpiryDate_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                DervControlVM lobjSelector = optionChainContractSelector.objDervControlVM;
                OptionChainList.Clear();
                // Without strikes in the selector, the table stays empty.
                if (string.IsNullOrEmpty(lobjSelector.VMselectedOption) || lobjSelector.StrikePrice == null)
                    return;
                string lstrLongExpiry = mobjUtilityScript.GetLongExpiryDateForScript(CurrentExchangeId, lobjSelector.ExpDateSelected, CurrentMarketId);
                // If the symbol handler has not run for this underlying, no future matches, and
                // every row then carries ScripCode 0.
                FutureChainModel lobjFuture = FutureChain.FirstOrDefault(f => f.ExpiryDate == lobjSelector.ExpDateSelected);
                foreach (string lstrStrike in lobjSelector.StrikePrice.Where(s => !string.IsNullOrEmpty(s)))
                {
                    OptionChainModel lobjRow = new OptionChainModel { StrikePrice = lstrStrike, ScripCode = lobjFuture == null ? 0 : lobjFuture.ScripCode };
                    string[] lstrTypes = lobjSelector.GetOptionTypes(lobjSelector.VMselectedOption, lobjSelector.ExpDateSelected);
                    // At most the first two option types are used. The null check sits in the loop
                    // condition, so a null list still adds the row, with no call or put.
                    for (int i = 0; lstrTypes != null && i < lstrTypes.Length && i < 2; i++)
                    {
                        // The strike is scaled by 10000 for the lookup: "1500" becomes "15000000"
                        // and "1500.5" becomes "15005000".
                        IScript lobjOption = mobjUtilityScript.GetScript(CurrentExchangeId, CurrentMarketId, lobjSelector.VMselectedOption, lobjSelector.InstNmChngd, lstrLongExpiry, (Convert.ToDouble(lstrStrike) * 10000).ToString(), lstrTypes[i]);
                        if (lobjOption == null)
                            continue;
                        // The first option type of the list is the call, the second the put.
                        if (i == 0)
                        {
                            lobjRow.CallScripCode = lobjOption.Token;
                            lobjRow.CLTP = LastTradedPrice(lobjOption.Token);
                        }
                        else
                        {
                            lobjRow.PutScripCode = lobjOption.Token;
                            lobjRow.PLTP = LastTradedPrice(lobjOption.Token);
                        }
                    }
                    // The row is added even when neither option was found, so the strike still
                    // shows, with zero codes and prices.
                    OptionChainList.Add(lobjRow);
                }
            }
            catch (Exception ex)
            {
                Infrastructure.Logger.WriteLog("OptionChainVM:cmbExpiryDate_SelectionChanged " + ex.Message);
            }
        }

        /// <summary>A strike chosen in the selector: its row is selected and brought into view.</summary>
        public void CmbStrikePrice_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            string lstrStrike = optionChainContractSelector.objDervControlVM.StrikePrcSelected;
            // The strike text must match a row's text exactly. With no match,
            // SelectedItemOptionChain becomes null and the grid keeps its current selection.
            SelectedItemOptionChain = OptionChainList.FirstOrDefault(o => o.StrikePrice == lstrStrike);
            if (SelectedItemOptionChain != null && optDataGrid != null)
            {
                optDataGrid.SelectedItem = SelectedItemOptionChain;
                optDataGrid.ScrollIntoView(SelectedItemOptionChain);
            }
        }

        /// <summary>Escape closes (hides) the window.</summary>
        public void OptionChainWindow_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Escape && OptionChainWindow != null)
                OptionChainWindow.Close();
        }

        public void DataGridDoubleClick_FutureChainNew(object sender, MouseButtonEventArgs e)
        {
            // Clicking where no future row is selected leaves isFutureChecked false. Call and put
            // are cleared in either case.
            SelectedItemFutureChain = futDataGrid.SelectedItem as FutureChainModel;
            isFutureChecked = SelectedItemFutureChain != null;
            isCallChecked = false;
            isPutChecked = false;
        }

        /// <summary>A double click on a put column selects the put of the row; elsewhere, the call.</summary>
        public void DataGridDoubleClick_OptionChainNew(object sender, MouseButtonEventArgs e)
        {
            SelectedItemOptionChain = optDataGrid.SelectedItem as OptionChainModel;
            isFutureChecked = false;
            // The clicked cell's column header decides which option is meant. A header starting
            // with "Put", or equal to "PLTP", counts as the put, while "CLTP" or a strike column
            // counts as the call. The comparison is case-sensitive, so a header starting with
            // "put" counts as the call.
            string lstrHeader = optDataGrid.CurrentCell.Column?.Header?.ToString();
            bool lblnPut = lstrHeader != null && (lstrHeader.StartsWith("Put") || lstrHeader == nameof(OptionChainModel.PLTP));
            // With no row selected, both flags end up false, and since the future flag was already
            // cleared, nothing is selected.
            isPutChecked = SelectedItemOptionChain != null && lblnPut;
            isCallChecked = SelectedItemOptionChain != null && !lblnPut;
        }
    }
}
