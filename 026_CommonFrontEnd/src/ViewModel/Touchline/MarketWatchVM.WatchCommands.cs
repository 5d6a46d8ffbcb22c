/*
 * Turns broadcast records into the scrip details the touchline shows, and handles the market watch
 * commands: opening a new indices or user-defined watch tab, opening a buy or sell order window,
 * setting the grid font, type-ahead search, filtering and CSV export. The tab commands share
 * FileType and the four source flags (Indices, UserDefined, MarketMover, PreDefined), which clear
 * the other combos while one source is being opened and are set back in each command's finally
 * block. SearchTemplist is the full list that search and filter read, and
 * ObjTouchlineDataCollection is the list that is shown. TitleTouchLine is rebuilt from their
 * counts after tab changes and filtering. Grid font settings are saved under the "DataGridLevel2"
 * section of ParserDefaultCPR and read back by SetRowTemplate.
 */
using CommonFrontEnd.View.Touchline;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using Infrastructure;
using CommonFrontEnd.Model;
using CommonFrontEnd.View.UserControls;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using Microsoft.Win32;
using SocketConnection;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Data;
using System.Windows.Documents;
using System.Windows.Media;
using System.Windows.Threading;
using Renci.SshNet;
using CommonFrontEnd.View.Order;
using RecordSplitter;
using CommonFrontEnd.ViewModel.Touchline;
namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region LIVELY UPDATE
        /// <summary>
        /// Copies one broadcast record field by field into a new ScripDetails, builds up to five
        /// depth levels and a flat best bid and offer, and formats the last trade time. A null
        /// record gives an empty instance, but an exception gives null, so callers must handle
        /// both.
        /// </summary>
        public BroadcastReceiver.ScripDetails UpdateScripDataFromMemory(BroadcastReceiver.ScripDetails Br)
        {
            try
            {
                // The result is created before the null check so that a null record returns a
                // blank object rather than null.
                BroadcastReceiver.ScripDetails cScripDetails = new BroadcastReceiver.ScripDetails();
                if (Br == null)
                {
                    Logger.WriteLog("MarketWatchVM_Blank_Broadcast-Br: null ");
                    return cScripDetails;
                }

                // The scrip code goes into ScriptCode_ZalvitroToken_NseToken, and the Segment
                // value is stored as its string form.
                cScripDetails.ScriptCode_ZalvitroToken_NseToken = Br.ScripCode_l;
                cScripDetails.Segment_Market = Br.Segment.ToString();
                cScripDetails.lastTradeRateL = Br.LastTradeRate_l;
                cScripDetails.openRateL = Br.OpenRate_l;
                cScripDetails.closeRateL = Br.CloseRate_l;
                cScripDetails.highRateL = Br.HighRate_l;
                cScripDetails.lowRateL = Br.LowRate_l;
                cScripDetails.totBuyQtyL = Br.TotBuyQty_l;
                cScripDetails.totSellQtyL = Br.TotSellQty_l;
                cScripDetails.wtAvgRateL = Br.WtAvgRate_l;
                cScripDetails.PrevcloseRateL = Br.PrevClosePrice_l;
                cScripDetails.lastTradeQtyL = Br.LastTradeQty_l;
                cScripDetails.lastTradeRateL = Br.LastTradeRate_l;
                cScripDetails.TrdVolume = Br.TradedVolume_l;
                cScripDetails.TrdValue = Br.TradedValue_l;                
                cScripDetails.LowerCtLmt = Br.LowerCktLmt_l;
                cScripDetails.UprCtLmt = Br.UpperCktLmt_l;
                cScripDetails.NoOfTrades = Br.NoOfTrades_l;
                cScripDetails.IndicateEqPrice = Br.IndicativeEqPrice_l;
                cScripDetails.IndicateEqQty = Br.IndicativeEqQuantity_l;
                cScripDetails.MarketType = Br.MarketType_s;
                cScripDetails.SessionNo = Br.SessionNo_s;
                cScripDetails.BRP = Br.BRP;
                cScripDetails.OI = Br.OI;
                cScripDetails.Exchange = Br.exchange;
                cScripDetails.Multiplier = Br.multiplier;
                cScripDetails.Boardlot = Br.boardlot;
                cScripDetails.futureLTP = Br.futureLTP;
                cScripDetails.Exchange_Source = Br.Exchange_Source;
                cScripDetails.market = Br.market;
                cScripDetails.UnderlyingLTP = Br.UnderlyingLTP;                

                // The depth list is rebuilt on every call, so no levels carry over from an earlier
                // update.
                cScripDetails.listBestFive = new List<CommonFrontEnd.Model.BestFive>();
                for (int i = 0; i < 5; i++)
                {
                    CommonFrontEnd.Model.BestFive objBestFive = new CommonFrontEnd.Model.BestFive();

                    // A level is added only when its entry is present, so the list can hold fewer
                    // than five items, and missing levels are dropped rather than padded.
                    if (Br.Det != null && Br.Det[i] != null && Br.Det.Count() > 0)
                    {
                        objBestFive.BuyRateL = Br.Det[i].BuyRate_l;
                        objBestFive.BuyQtyL = Br.Det[i].BuyQty_l;
                        objBestFive.NoOfBidBuyL = Br.Det[i].NoOfBidBuy_l;
                        objBestFive.FillerBuyL = Br.Det[i].FillerBuy_l;
                        objBestFive.SellRateL = Br.Det[i].SellRate_l;
                        objBestFive.SellQtyL = Br.Det[i].SellQty_l;
                        objBestFive.NoOfBidSellL = Br.Det[i].NoOfBidSell_l;
                        objBestFive.FillerSellL = Br.Det[i].FillerSell_l;
                        cScripDetails.listBestFive.Add(objBestFive);
                    }
                }

                // The flat Buy and Sell fields copy level 0, the best bid and offer. When Det or
                // its first entry is null, they keep their default values.
                if (Br.Det != null && Br.Det[0] != null)
                {
                    cScripDetails.BuyRateL = Br.Det[0].BuyRate_l;
                    cScripDetails.BuyQtyL = Br.Det[0].BuyQty_l;
                    cScripDetails.NoOfBidBuyL = Br.Det[0].NoOfBidBuy_l;
                    cScripDetails.FillerBuyL = Br.Det[0].FillerBuy_l;
                    cScripDetails.SellRateL = Br.Det[0].SellRate_l;
                    cScripDetails.SellQtyL = Br.Det[0].SellQty_l;
                    cScripDetails.NoOfBidSellL = Br.Det[0].NoOfBidSell_l;
                    cScripDetails.FillerSellL = Br.Det[0].FillerSell_l;
                }

                // Each part is zero-padded to two digits, so hours 9, minutes 5 and seconds 3 give
                // "09:05:03".
                cScripDetails.LastTradeTime = string.Format("{0}:{1}:{2}", Br.LTP_HH_s.ToString("D2"), Br.LTP_MM_s.ToString("D2"), Br.LTP_SS_s.ToString("D2"));
                cScripDetails.Unit_c = Br.Unit_c;
                cScripDetails.BlockDeal_c = Br.BlockDeal_c;
                cScripDetails.ChangePercentage = Br.ChangePercentage;
                cScripDetails.ChangeVal = Br.ChangeValue;
                cScripDetails.lifetimeLow = Br.lifetimeLow;
                cScripDetails.lifetimeHigh = Br.lifetimeHigh;
                cScripDetails.borrowAmt = Br.borrowAmt;
                cScripDetails.borrowRate = Br.borrowRate;
                cScripDetails.lendAmt = Br.lendAmt;
                cScripDetails.lendRate = Br.lendRate;

                // This call is made on every update that has the flag set to '1', so the same
                // scrip code can be passed many times.
                if (cScripDetails.BlockDeal_c == '1') // block deal        
                CommonFunctions.UpdateBlockDealScrip(Br.ScripCode_l); // add scrip in blockdeal scrip list                  

                return cScripDetails;
            }
            catch (Exception ex)
            {
                // On failure the stack trace and message are logged and null is returned, unlike
                // the blank object returned for a null record.
                Logger.WriteLog(ex.StackTrace + ex.Message);
                return null;
            }
        }
        #endregion
        #region FUNCTIONS
        /// <summary>
        /// Opens a new tab for an indices watch. obj must be a Tuple of the DataGrid and the
        /// TabControl. The method first offers to save a changed user-defined watch, then picks the
        /// market combo entry from TabType, marks the file as Indices and adds a tab whose header
        /// is a close button.
        /// </summary>
        private void ExecuteNewWatchTLClick(object obj)
        {
            // The prompt appears only when the current file is user-defined and has changed.
            // Either answer clears isWatchChanged, and Yes saves through
            // OnClickOfSaveProfileSelection first.
            if (FileType == Model.MarketWatchModel.FileType.UserDefine.ToString() && isWatchChanged == true)
            {
                MessageBoxResult userResponse;
                userResponse = MessageBox.Show("There are unsaved changes in the current Market Watch window.Do you want to save the changes?",
                    "Market Watch", MessageBoxButton.YesNo);
                if (userResponse == MessageBoxResult.Yes)
                {
                    OnClickOfSaveProfileSelection(null);
                    isWatchChanged = false;
                }
                else
                {
                    isWatchChanged = false;
                }
            }

            // The grid is made visible even when obj is null and no tab is opened.
            dataGrid.Visibility = System.Windows.Visibility.Visible;

            if (obj != null)
            {
                try
                {
                    // Any other argument type makes this cast throw, and the catch below logs the
                    // error without showing a message.
                    Tuple<object, object> tuple = (Tuple<object, object>)obj;
                    DataGrid dg = tuple.Item1 as DataGrid;
                    TabControl tabControl = tuple.Item2 as TabControl;

                    // With SelectedItem set, TabName takes the header text of the tab control's
                    // selected tab; otherwise it takes the market combo's current selection.
                    if (SelectedItem != null)
                        TabName = (((HeaderedContentControl)tabControl.SelectedItem).Header.ToString());
                    else
                        TabName = MarketsComboSelectedItem;

                    // TabType values MarketWatch1 and MarketWatchExchange both set the market
                    // combo to MarketWatch1. A TabType equal to the first index selects that
                    // index. When nothing matches and the combo still shows its first entry, the
                    // method returns before any tab is added, although the finally block still
                    // runs.
                    if (!string.IsNullOrEmpty(TabType) && TabType == MarketWatchModel.DefaultProfileName.MarketWatch1.ToString())
                    {
                        MarketsComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                    }
                    else if (!string.IsNullOrEmpty(TabType) && TabType == MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString())
                    {
                        MarketsComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                    }
                    else if (!string.IsNullOrEmpty(TabType) && AllIndicesVM.listIndices?[0] == TabType) // Indices
                    {
                        if (AllIndicesVM.listIndices?.Count > 0)
                            MarketsComboSelectedItem = AllIndicesVM.listIndices?[0];
                    }
                    else if (MarketsComboSelectedItem == MarketsCombo[0])
                        return;

                    #region COMBOS SELECTER
                    // Once FileType is Indices, the unsaved-changes prompt at the top is skipped
                    // on later clicks until a user-defined watch is opened again.
                    FileType = MarketWatchModel.FileType.Indices.ToString();

                    // While Indices_Flag is set, the other three flags are cleared and their
                    // combos, plus the group combo, go back to their first entries. The finally
                    // block sets those three flags to true again but leaves Indices_Flag as it is.
                    if (Indices_Flag)
                    {
                        UserDefined_Flag = false;
                        MarketMover_Flag = false;
                        PreDefined_Flag = false;
                        ScripProfComboSelectedItem = ScripProfilingCombo[0];
                        MarketMoversSelectedItem = MarketMoversCombo[0];
                        PreDefinedComboSelectedItem = PreDefinedCombo[0];
                        GroupSelectedItem = GroupCombo[0];
                    }

                    #endregion
                    int Cnt = 0;
                    while (Cnt < tabControl.Items.Count)
                    {
                        var currentTab = tabControl.ItemContainerGenerator.Items[Cnt] as TabItem;
                        Cnt++;
                    }
                    // When this check returns false, no tab is added.
                    if (!CheckTouchlineMktWatchCount(obj)) return;

                    // The new tab gets a TabCloseButton as its header and the fixed name
                    // "New_WatchTab", and it is selected at once.
                    TabCloseButton closebutton = new TabCloseButton();
                    TabItem newTab = new TabItem();
                    newTab.Header = closebutton;
                    newTab.FontFamily = new FontFamily("Segoe UI");
                    newTab.FontWeight = FontWeights.Bold;
                    tabControl.Items.Add(newTab);
                    newTab.Name = "New_WatchTab";
                    newTab.IsSelected = true;
                    // The count is the number of rows shown right now; for example, 25 rows give
                    // "TouchLine: <tab>- (25)".
                    TitleTouchLine = "TouchLine: " + CurrentTabSlected + "- (" + ObjTouchlineDataCollection.Count + ")";
                }
                catch (Exception ex)
                {
                    Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                }
                finally
                {
                    // These three flags are set to true whether the method finished, returned
                    // early or threw.
                    UserDefined_Flag = true;
                    MarketMover_Flag = true;
                    PreDefined_Flag = true;
                }
            }

        }

        /// <summary>
        /// Opens a new tab for a user-defined profile watch. It needs a non-null Tuple of DataGrid
        /// and TabControl and a non-empty profile combo. It sets FileType to UserDefine and names
        /// the tab UserDefine, with the profile name kept in its Tag.
        /// </summary>
        private void ExecuteOpenSelectionClick(object obj)
        {
            dataGrid.Visibility = System.Windows.Visibility.Visible;

            if (obj != null && ScripProfilingCombo.Count > 0)
            {
                try
                {
                    Tuple<object, object> tuple = (Tuple<object, object>)obj;
                    DataGrid dg = tuple.Item1 as DataGrid;
                    TabControl tabControl = tuple.Item2 as TabControl;

                    // This test passes for any TabType except the empty string, null included, so
                    // only an empty TabType reaches the final else.
                    if (!string.IsNullOrEmpty(TabType) || TabType != string.Empty)
                    {
                        // Unlike the new-watch command, MarketWatch1 and MarketWatchExchange here
                        // each select the profile with their own name.
                        if (TabType == MarketWatchModel.DefaultProfileName.MarketWatch1.ToString())
                        {
                            ScripProfComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                        }
                        else if (!string.IsNullOrEmpty(TabType) || !string.IsNullOrEmpty(TabType) || TabType != string.Empty)
                        {
                            if (TabType == MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString())
                            {
                                ScripProfComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString();
                            }
                            else if (AllIndicesVM.listIndices?[0] == TabType)
                            {
                                if (AllIndicesVM.listIndices?.Count > 0)
                                    ScripProfComboSelectedItem = AllIndicesVM.listIndices?[0];
                            }
                            else if (ScripProfComboSelectedItem == ScripProfilingCombo[0])
                                return;
                        }
                    }
                    else if (ScripProfComboSelectedItem == ScripProfilingCombo[0])
                        return;

                    #region COMBOS SELECTER

                    // Marking the file as UserDefine makes the unsaved-changes prompt in
                    // ExecuteNewWatchTLClick apply again.
                    FileType = MarketWatchModel.FileType.UserDefine.ToString();
                    // The tab's watch, whose file the tab's selection reads.
                    TabName = ScripProfComboSelectedItem;

                    // While UserDefined_Flag is set, the other flags are cleared and the market,
                    // movers, predefined and group combos are reset. The finally block sets all
                    // flags except UserDefined_Flag back to true.
                    if (UserDefined_Flag == true)
                    {
                        Indices_Flag = false;
                        MarketMover_Flag = false;
                        PreDefined_Flag = false;
                        MarketsComboSelectedItem = MarketsCombo[0];
                        MarketMoversSelectedItem = MarketMoversCombo[0];
                        PreDefinedComboSelectedItem = PreDefinedCombo[0];
                        GroupSelectedItem = GroupCombo[0];
                    }
                    #endregion
                    int Cnt = 0;
                    while (Cnt < tabControl.Items.Count)
                    {
                        var currentTab = tabControl.ItemContainerGenerator.Items[Cnt] as TabItem;                        
                        Cnt++;
                    }
                    // When the check fails, no tab is added, but the flags are still restored.
                    if (!CheckTouchlineMktWatchCount(obj)) return;

                    TabCloseButton closebutton = new TabCloseButton();
                    TabItem newTab = new TabItem();
                    newTab.Header = closebutton;
                    newTab.FontFamily = new FontFamily("Segoe UI");
                    newTab.FontWeight = FontWeights.Bold;
                    tabControl.Items.Add(newTab);
                    // A user-defined watch's tab, whose selection reads the file of the watch it keeps.
                    newTab.Name = MarketWatchModel.DefaultProfileName.UserDefine.ToString();
                    // Every user-defined tab has the same Name, so only the Tag, which holds the
                    // profile name, tells the tabs of different profiles apart.
                    newTab.Tag = ScripProfComboSelectedItem;
                    newTab.IsSelected = true;
                    TitleTouchLine = "TouchLine: " + CurrentTabSlected + "- (" + ObjTouchlineDataCollection.Count + ")";
                }
                catch (Exception ex)
                {
                    Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                    // Unlike the new-watch command, a failure here also shows an error box to the
                    // user.
                    MessageBox.Show("Something went wrong. Please try again", "Market Watch", MessageBoxButton.OK, MessageBoxImage.Error);
                }
                finally
                {
                    Indices_Flag = true;
                    MarketMover_Flag = true;
                    PreDefined_Flag = true;
                }

            }
        }
        private void ExecuteClearAllClick()
        {
        }
        /// <summary>
        /// Opens a SwiftOrderEntry window for the selected row only when none is already open; if
        /// one is open, nothing happens. obj and SelectedItem must be non-null. "1" sets up a buy
        /// window and "2" a sell window; any other value leaves the view model's defaults but still
        /// shows the window.
        /// </summary>
        private void ExecuteMouseRightButtonForBuySell(object obj)
        {
            var objOrderEntry = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Order.SwiftOrderEntry>().FirstOrDefault();
            if (objOrderEntry == null)
            {
                objOrderEntry = new CommonFrontEnd.View.Order.SwiftOrderEntry();
                // The window's DataContext is read as an OrderEntryVM, and the as-cast gives null
                // if it is some other type.
                OrderEntryVM vsmOrder = (objOrderEntry).DataContext as OrderEntryVM;

                if (obj.ToString() == "1")
                {
                    vsmOrder.BuyVisible = "Visible"; vsmOrder.SellVisible = "Hidden";
                    // The B and S flags come from the names of the BuySellFlag enum values.
                    vsmOrder.WindowColour = "royalblue";
                    vsmOrder.TransactionTypeStrAddBms = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B.ToString(); vsmOrder.HeaderTitle = " Buy";
                }
                else if (obj.ToString() == "2")
                {
                    vsmOrder.SellVisible = "Visible"; vsmOrder.BuyVisible = "Hidden";
                    vsmOrder.WindowColour = "crimson";
                    vsmOrder.TransactionTypeStrAddBms = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S.ToString(); vsmOrder.HeaderTitle = " Sell";
                }
                // Exchange and segment are set before update_data receives the selected row.
                vsmOrder.Selected_EXCH = SelectedItem.Exchange_Source;
                vsmOrder.ScripSelectedSegment = SelectedItem.Segment_Market;

                vsmOrder.update_data(SelectedItem);
                // Show, Activate and Focus together bring the new window to the front with
                // keyboard focus.
                objOrderEntry.Show();
                objOrderEntry.Activate();
                objOrderEntry.Focus();
            }
        }
        private void OnMouseRightButtonClickForTouchlineConfig()
        {
        }

        /// <summary>
        /// Applies the saved grid font from the "DataGridLevel2" settings. Each setting that is
        /// missing (null) falls back to Segoe UI, 11.0, SemiBold or Normal.
        /// </summary>
        private void SetRowTemplate(DataGrid dataGrid)
        {
            string fontFamily = (MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontFamily") != null) ? MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontFamily") : "Segoe UI";
            string fontSize = (MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "fontSize") != null) ? MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "fontSize") : "11.0";
            string fontWeight = (MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontWeight") != null) ? MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontWeight") : "SemiBold";
            string fontStyle = (MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontStyle") != null) ? MainWindowVM.ParserDefaultCPR.GetSetting("DataGridLevel2", "FontStyle") : "Normal";

            dataGrid.FontFamily = new System.Windows.Media.FontFamily(fontFamily);
            dataGrid.FontSize = Convert.ToDouble(fontSize);

            // Only "Bold" and "SemiBold" are recognised; any other non-empty name maps to Regular.
            // An empty value leaves the grid's weight unchanged.
            if (!string.IsNullOrEmpty(fontWeight))
            {
                if (fontWeight == "Bold")
                {
                    dataGrid.FontWeight = FontWeights.Bold;
                }
                else if (fontWeight == "SemiBold")
                {
                    dataGrid.FontWeight = FontWeights.SemiBold;
                }
                else
                {
                    dataGrid.FontWeight = FontWeights.Regular;
                }
            }

            // Only "Italic" is recognised; any other non-empty value gives Normal.
            if (!string.IsNullOrEmpty(fontStyle))
            {
                if (fontStyle == "Italic")
                {
                    dataGrid.FontStyle = FontStyles.Italic;
                }
                else
                {
                    dataGrid.FontStyle = FontStyles.Normal;
                }
            }
        }

        /// <summary>
        /// Lets the user pick a font for the grid passed in obj, then saves it. The dialog starts
        /// from the saved family when the settings file exists. Cancel changes nothing, and the
        /// dialog is disposed in both cases.
        /// </summary>
        private void ExecuteChooseFontsClick(object obj)
        {
            DataGrid temp = obj as DataGrid;
            System.Windows.Forms.FontDialog d = new System.Windows.Forms.FontDialog();

            if (System.IO.File.Exists(MainWindowVM.CPRPath.ToString()))
            {
                System.Drawing.FontConverter fc = new System.Drawing.FontConverter();
                // FontConverter parses the saved family string to preselect it in the dialog; a
                // null setting leaves the dialog's default font.
                string contextFont = (MainWindowVM.ParserDefaultCPR).GetSetting("DataGridLevel2", "FontFamily");
                if (contextFont != null)
                    d.Font = fc.ConvertFromString(contextFont) as System.Drawing.Font;
            }

            d.ShowEffects = false;
            // When the dialog is accepted, the font is applied to the grid, the columns are
            // resized, and the grid's resulting family, size, weight and style are saved, so the
            // size stored is the converted WPF value that SetRowTemplate reads back directly.
            if (d.ShowDialog() != System.Windows.Forms.DialogResult.Cancel)
            {
                temp.FontFamily = new System.Windows.Media.FontFamily(d.Font.Name);
                // Points are 1/72 inch and WPF units are 1/96 inch, so a 9 pt font becomes 9 × 96
                // / 72 = 12.
                temp.FontSize = (d.Font.Size * (96.0 / 72.0));
                // The dialog reports only bold or not bold, so SemiBold can never be chosen here.
                temp.FontWeight = d.Font.Bold == true ? FontWeights.Bold : FontWeights.Regular;
                temp.FontStyle = d.Font.Italic == true ? FontStyles.Italic : FontStyles.Normal;

                // Setting each column to width 0, forcing a layout pass and then switching to
                // SizeToCells makes the width be measured again for the new font.
                foreach (DataGridColumn column in temp.Columns)
                {
                    column.Width = 0;
                    temp.UpdateLayout();
                    column.Width = new DataGridLength(1.0, DataGridLengthUnitType.SizeToCells);
                }
                (MainWindowVM.ParserDefaultCPR).AddSetting("DataGridLevel2", "FontFamily", temp.FontFamily.Source);
                (MainWindowVM.ParserDefaultCPR).AddSetting("DataGridLevel2", "fontSize", temp.FontSize.ToString());
                (MainWindowVM.ParserDefaultCPR).AddSetting("DataGridLevel2", "FontWeight", temp.FontWeight.ToString());
                (MainWindowVM.ParserDefaultCPR).AddSetting("DataGridLevel2", "FontStyle", temp.FontStyle.ToString());
                (MainWindowVM.ParserDefaultCPR).SaveSettings();
            }
            d.Dispose();
        }
        /// <summary>
        /// Returns the Index of the first entry in SearchTemplist whose key equals
        /// "code:exchange:market", for example "100:X:Y", or -1 when there is none or a failure is
        /// logged and reported.
        /// </summary>
        public int GetIndex(string scripcode, string Exch, string Mkt)
        {
            int result = -1;

            try
            {
                CollectionViewSource source = new CollectionViewSource
                {
                    Source = SearchTemplist.Where(x => x.ScripcodeExcMktString == scripcode + ":" + Exch + ":" + Mkt)
                };
                ICollectionView view = source.View;

                List<MarketWatchModel> mList = view.Cast<MarketWatchModel>().ToList();

                if (mList.Count > 0) result = mList[0].Index;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                MessageBox.Show("Please check  condition part.");
            }

            return result;
        }

        /// <summary>
        /// Type-ahead search on the ScripName column. Keys that arrive close together build up a
        /// prefix, which is then looked for in LongName after CurrentIndex, wrapping to the start
        /// of the list if nothing is found. The method returns the match's Index, or -1 for no
        /// match, an exception or any other column.
        /// </summary>
        public int GetIndexForColumn(string ColumnName, string data, int CurrentIndex)
        {
            int result = -1;

            try
            {
                TimeSpan diffDateTime;

                int tempIndex = 0;


                // TimeSpan takes day-of-month, hours, minutes, seconds and milliseconds here, so
                // the stamp matches lastSearchKeyTime as saved below.
                TimeSpan ts = new TimeSpan(DateTime.Now.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second, DateTime.Now.Millisecond);
                diffDateTime = ts.Subtract(lastSearchKeyTime);
                // Only the Seconds and Milliseconds parts of the gap are tested; for example, a
                // gap of 0.3 s gives 0 and 300, so the key is added to the prefix, while a gap of
                // 0.7 s starts a new prefix.
                if (diffDateTime.Seconds == 0 && diffDateTime.Milliseconds < 500)
                {
                    typedSearchText = typedSearchText + data; tempIndex = CurrentIndex;
                    if (typedSearchText == "{BKSPCE}") { tempIndex = CurrentIndex; }
                }
                else
                {
                    typedSearchText = data; tempIndex = CurrentIndex;
                }

                if (ColumnName == "ScripName")
                {
                    // From the last row the search restarts at the top; for example, with 10 rows,
                    // CurrentIndex 9 gives Skip(0), while CurrentIndex 3 searches rows 4 to 9.
                    if (tempIndex == SearchTemplist.Count - 1) { tempIndex = -1; }
                    var sublist = SearchTemplist.Skip(tempIndex + 1).ToList();
                    // A row matches when LongName is at least as long as the typed text and starts
                    // with it, ignoring case; for example, "ab" matches "ABC LTD".
                    CollectionViewSource source = new CollectionViewSource
                    {
                        Source = sublist.Where(x => x.LongName.Length >= typedSearchText.Length && x.LongName.Substring(0, typedSearchText.Length).ToUpper() == typedSearchText.ToUpper())
                    };
                    ICollectionView view = source.View;

                    List<MarketWatchModel> mList = view.Cast<MarketWatchModel>().ToList();

                    int iCnt = mList.Count;
                    // When nothing matches after the current row, the whole list is searched from
                    // the top, so rows at or before CurrentIndex are found last.
                    if (iCnt == 0)
                    {

                        tempIndex = -1;
                        sublist = SearchTemplist.Skip(tempIndex + 1).ToList();
                        source = new CollectionViewSource
                        {
                            Source = sublist.Where(x => x.LongName.Length >= typedSearchText.Length && x.LongName.Substring(0, typedSearchText.Length).ToUpper() == typedSearchText.ToUpper())
                        };
                        view = source.View;

                        mList = view.Cast<MarketWatchModel>().ToList();
                        iCnt = mList.Count;
                    }
                    // The value returned is the model's own Index property, not its position in
                    // the filtered sublist.
                    if (iCnt > 0) result = mList[0].Index;
                }
            }
            catch (Exception ex)
            {
                // After a failure the key time is still saved below, so the next key is timed from
                // this call.
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                MessageBox.Show("Please Option is Avilable with Expiry Only.");
            }

            // Saved after every call so that the next call can measure the gap between keys.
            lastSearchKeyTime = new TimeSpan(DateTime.Now.Day, DateTime.Now.Hour, DateTime.Now.Minute, DateTime.Now.Second, DateTime.Now.Millisecond);
            return result;
        }
        public int Locatekeyword(string Symbol, int Index)
        {
            

            return 0;

        }
        #endregion

        #region MULTILEG
        /// <summary>
        /// Returns the first grid column whose header text matches the given header, ignoring case,
        /// or null when none matches.
        /// </summary>
        public DataGridColumn GetColumnObject(string header)
        {
            for (int i = 0; i < dataGrid.Columns.Count; i++)
            {
                if (dataGrid.Columns[i].Header.ToString().ToUpper() == header.ToUpper())
                    return dataGrid.Columns[i];
            }
            return null;
        }

        /// <summary>
        /// Same search as GetColumnObject, but it matches the column's SortMemberPath instead of
        /// its header.
        /// </summary>
        public DataGridColumn GetColumnObjectOnMemberPath(string memberPath)
        {
            for (int i = 0; i < dataGrid.Columns.Count; i++)
            {
                if (dataGrid.Columns[i].SortMemberPath.ToString().ToUpper() == memberPath.ToUpper())
                    return dataGrid.Columns[i];
            }
            return null;
        }

        /// <summary>
        /// Rebuilds the shown rows from SearchTemplist using the scrip code and scrip ID text
        /// boxes, then updates the title with the shown and total counts.
        /// </summary>
        private void Locate()
        {
            try
            {
                CollectionViewSource source = new CollectionViewSource
                {
                    Source = SearchTemplist
                };
                ICollectionView view = source.View;

                // With both boxes filled, a row is kept when its code starts with the code text or
                // its long name starts with the ID text.
                if (!string.IsNullOrEmpty(txtScripID) && !string.IsNullOrEmpty(txtScripCode))
                {
                    //Now Decfine the Custom Filter
                    Predicate<object> scripFilter = (itemData) =>
                    {
                        var data = itemData as MarketWatchModel;
                        if (data != null)
                        {
                            // Scriptcode0 is compared as text, so the prefix "50" matches codes
                            // 500 and 5012.
                            return (data.Scriptcode0.ToString().ToUpper().StartsWith(txtScripCode.ToUpper(), StringComparison.InvariantCultureIgnoreCase)
                                    || data.LongName.ToUpper().StartsWith(txtScripID.ToUpper(), StringComparison.InvariantCultureIgnoreCase));
                        }
                        // Items that are not MarketWatchModel always pass the filter.
                        return true;
                    };

                    view.Filter = scripFilter;
                }
                else if (string.IsNullOrEmpty(txtScripCode))
                {
                    // This branch also runs when both boxes are empty; an empty txtScripID then
                    // matches every name.
                    Predicate<object> nameFilter = (itemData) =>
                    {
                        var data = itemData as MarketWatchModel;
                        if (data != null)
                        {
                            return data.LongName.ToUpper().StartsWith(txtScripID.ToUpper(), StringComparison.InvariantCultureIgnoreCase);
                        }
                        return true;
                    };

                    view.Filter = nameFilter;
                }
                else if (string.IsNullOrEmpty(txtScripID))
                {
                    Predicate<object> codeFilter = (itemData) =>
                    {
                        var data = itemData as MarketWatchModel;
                        if (data != null)
                        {
                            return data.Scriptcode0.ToString().ToUpper().StartsWith(txtScripCode.ToUpper(), StringComparison.InvariantCultureIgnoreCase);
                        }
                        return true;
                    };

                    view.Filter = codeFilter;
                }

                // Enumerating the view applies the filter, and the shown collection is replaced by
                // a new one that holds the kept rows in source order.
                List<MarketWatchModel> newList = view.Cast<MarketWatchModel>().ToList();
                this.ObjTouchlineDataCollection = new ObservableCollection<MarketWatchModel>(newList);
            }
            catch (Exception)
            {
                //Do nothing
                return;
            }
            finally
            {
                // This runs even after a failure. For example, 40 of 40 rows with both boxes empty
                // give "(40)", while 3 of 40 rows give "(3/40)".
                if (ObjTouchlineDataCollection.Count == SearchTemplist.Count && string.IsNullOrEmpty(txtScripCode) && string.IsNullOrEmpty(txtScripID))
                    TitleTouchLine = "TouchLine: " + CurrentTabSlected + "- (" + ObjTouchlineDataCollection.Count + ")";
                else
                    TitleTouchLine = "TouchLine: " + CurrentTabSlected + "- (" + ObjTouchlineDataCollection.Count + "/" + SearchTemplist.Count + ")";
            }
        }

        /// <summary>
        /// Exports the shown rows to a CSV file the user chooses. An empty watch only shows a
        /// notice. The file starts with a header line holding the date, time and current index
        /// value, then the column names, then one line per row with a positive scrip code.
        /// </summary>
        public void ExecuteMyCommand()
        {
            if (ObjTouchlineDataCollection.Count == 0)
            {
                MessageBox.Show("Please Add Scripts to MarketWatch", "MarketWatchExport", MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            StreamWriter writer = null;
            var SaveFile = new SaveFileDialog();

            // The directory is the parent of the folder three levels above the current directory;
            // for example, C:\a\b\c\d\e gives C:\a. It is created if it does not exist.
            SaveFile.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath
                (Path.Combine(Environment.CurrentDirectory, @"..\..\.."))));

            if (!Directory.Exists(SaveFile.InitialDirectory))
            {
                Directory.CreateDirectory(SaveFile.InitialDirectory);
            }

            SaveFile.DefaultExt = ".csv";
            SaveFile.Filter = "CSV |*.csv";
            if (SaveFile.ShowDialog().GetValueOrDefault())
            {
                try
                {
                    string Index = "1";

                    if (indexModelVM.IndexModelList.Count() != 0)
                    {
                        // The index value comes from the entry at SelectedIndexNo and is divided
                        // by 100; for example, 1850025 becomes 18500.25. An empty list writes "0".
                        Index = (indexModelVM.IndexModelList[CpIndexViewModel.GETInstance.SelectedIndexNo].IndexValue / Math.Pow(10, 2)).ToString();
                    }
                    else
                    {
                        Index = "0";
                    }

                    var indexList = new List<DataGridColumn>();
                    // Append is false, so an existing file with the same name is overwritten.
                    writer = new StreamWriter(SaveFile.FileName, false, System.Text.Encoding.UTF8);

                    // The date and time are the first two space-separated parts of
                    // DateTime.Now.ToString() in the current culture.
                    writer.WriteLine("Scrip Profile- " + System.DateTime.Now.ToString().Split(' ')[0] + " " + System.DateTime.Now.ToString().Split(' ')[1] + " Nifty- " + Index);
                    writer.Write("Scrip,LTP,Close,Change,%Chg,Open,High,Low,VWAP,Volume,NetChg,Ask,AskQty,Bid,BidQty,52HIGH,52LOW,BLM,OI,timestampt");
                    writer.WriteLine();


                    // Each row's fields are written by writeToCsv, with the fixed argument
                    // "NSE_FO_NSE" for every row.
                    foreach (MarketWatchModel model in ObjTouchlineDataCollection)
                    {
                        // Rows whose Scriptcode0 is zero or negative are left out of the file.
                        if (model.Scriptcode0 > 0)
                        {
                            writeToCsv(model, writer, "NSE_FO_NSE");
                            writer.WriteLine();
                        }
                    }
                    MessageBox.Show("File saved: " + SaveFile.FileName.ToString(), "Saved", MessageBoxButton.OK, MessageBoxImage.None);
                }
                catch (IOException ex)
                {                   
                    // An IOException, such as the file being open in another program, gets a
                    // specific warning instead of the general error.
                    Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                    MessageBox.Show("Please close the existing file", "Market Watch", MessageBoxButton.OK, MessageBoxImage.Warning);
                }
                catch (Exception ex)
                {                   
                    Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
                    MessageBox.Show("Something went wrong. Please try again", "Market Watch", MessageBoxButton.OK, MessageBoxImage.Error);
                }
                finally
                {
                    // The writer is flushed and closed even after a failure partway through; it
                    // stays null if opening the file failed.
                    if (writer != null)
                    {
                        writer.Flush();
                        writer.Close();
                    }

                }
            }
        }

        #endregion
    }
}
