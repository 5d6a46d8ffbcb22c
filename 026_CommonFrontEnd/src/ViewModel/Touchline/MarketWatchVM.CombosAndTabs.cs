/*
 * Handles the market watch's tab and combo actions: opening predefined and market movers tabs,
 * rebuilding the touchline rows when the selected tab changes, and copying open interest figures
 * into the rows on screen. Each of the three handlers starts with the same prompt to save an
 * edited user-defined watch. The two combo handlers then check the 15-tab limit and add a selected
 * TabItem whose Name (PreDefined or MarketMovers) later decides which branch of
 * OnTabSelectionChanged loads it. OnTabSelectionChanged holds MainWindowVM.TLMutex, clears
 * ObjTouchlineDataCollection, refills it for the tab type and sets FileType to match. A
 * DispatcherTimer repeats the market movers request through MktMoverRotationalFun.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.UserControls;
using Microsoft.Win32;
using MultiLegMW;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Threading;
using System.Xml.Serialization;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Copies open interest figures into the watch rows, matching on scrip code. A row with no
        /// entry in obj keeps its old values, and when obj holds several entries for one scrip only
        /// the first is used. Each row searches obj linearly, so the cost grows with the row count
        /// times the entry count.
        /// </summary>
        public void UPdateOI(ObservableCollection<OpenInterestModel> obj)
        {
            foreach (MarketWatchModel item in ObjTouchlineDataCollection)
            {
                if (ObjTouchlineDataCollection != null && ObjTouchlineDataCollection.Count != 0)
                {
                    OpenInterestModel objOI = obj.Where(x => x.ScripCode == item.Scriptcode0).FirstOrDefault();
                    if (objOI != null)
                    {
                        item.OIChange = objOI.ChangeInOI;
                        // A zero OI value is shown as an empty cell rather than "0"; any other
                        // value goes through Convert.ToString.
                        item.OIValue0 = objOI.OIValue == decimal.Zero ? String.Empty : Convert.ToString(objOI.OIValue);
                        item.OI = objOI.OI;
                    }
                }
            }
        }

        /// <summary>
        /// Item2 of the (DataGrid, TabControl) tuple must be the TabControl. The method returns
        /// true while it holds fewer than 15 tabs, so the combo handlers can add a tab at 0 to 14
        /// and stop at 15. At 15 or more it shows a notice and returns false; a null parameter
        /// returns false with no message.
        /// </summary>
        public bool CheckTouchlineMktWatchCount(object parameter)
        {
            bool isAllowed = false;
            if (parameter != null)
            {
                Tuple<object, object> TupleValue = (Tuple<object, object>)parameter;
                TabControl Tab = TupleValue.Item2 as TabControl;
                if (Tab.Items.Count < 15)
                    isAllowed = true;
                else
                {
                    isAllowed = false;
                    MessageBox.Show("Maximum number of watches is already open.", "Information", MessageBoxButton.OK);
                }
            }
            return isAllowed;
        }

        #region Predefined Watch

        /// <summary>
        /// Opens a new predefined watch tab for the combo selection. The early returns inside the
        /// try still run the finally block, so the sibling flags are set back to true on every path
        /// that enters the try. Exceptions are logged and not rethrown.
        /// </summary>
        private void OnClickOfPreDefinedCombo(object parameter)//For Predefined Watch
        {
            #region Code for Save Prompt
            // Either answer clears isWatchChanged, so the prompt does not come back for the same
            // edits on the next switch.
            if (FileType == MarketWatchModel.FileType.UserDefine.ToString() && isWatchChanged == true)
            {

                if (MessageBox.Show("Do you want to Save the Watch?", "Save", System.Windows.MessageBoxButton.YesNo)
                    == MessageBoxResult.Yes)
                {
                    //Perform save
                    OnClickOfSaveProfileSelection(null);
                    isWatchChanged = false;
                }
                else
                    isWatchChanged = false;
            }
            #endregion
            if (parameter != null)
            {
                dataGrid.Visibility = Visibility.Visible;
                try
                {
                    // The parameter must be a Tuple<object, object>; any other type throws
                    // InvalidCastException, which the catch below logs.
                    Tuple<object, object> TupleValue = (Tuple<object, object>)parameter;
                    DataGrid Datagrid = TupleValue.Item1 as DataGrid;
                    TabControl Tab = TupleValue.Item2 as TabControl;

                    // When SelectedItem is set, the tab name is the header text of the
                    // TabControl's current tab; otherwise it is the combo's selected text.
                    if (SelectedItem != null)
                        TabName = ((HeaderedContentControl)Tab.SelectedItem).Header.ToString();
                    else
                        TabName = PreDefinedComboSelectedItem;

                    // The placeholder check in the last else-if runs only when TabType matches
                    // none of these cases. So for a Market Watch 1, Market Watch Exchange or
                    // first-indices tab type the method goes on even when the combo still shows
                    // its first entry.
                    if (!string.IsNullOrEmpty(TabType) && TabType == MarketWatchModel.DefaultProfileName.MarketWatch1.ToString())//In market watch tab, when we choose pre defined "Market watch 1" as the watch type, it should be treated as Tab name "Market Watch 1"
                    {
                        PreDefinedComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                    }
                    else if (!string.IsNullOrEmpty(TabType) && TabType == MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString())//In market watch tab, when we choose pre defined "Market watch Exchange" as the watch type, it should be treated as Tab name "Market Watch 1"
                    {
                        PreDefinedComboSelectedItem = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                    }
                    else if (!string.IsNullOrEmpty(TabType) && AllIndicesVM.listIndices?[0] == TabType)//In market watch tab, when we choose pre defined Indices  as the watch type, it should be treated as Tab name "Market Watch 1"
                    {
                        if (AllIndicesVM.listIndices?.Count > 0)
                            PreDefinedComboSelectedItem = AllIndicesVM.listIndices?[0];
                    }
                    else if (PreDefinedComboSelectedItem == PreDefinedCombo[0])
                        return;

                    // The other combos' flags stay false while their selections are reset to the
                    // first entry, and the finally block sets them back to true. PreDefined_Flag
                    // itself is not changed here.
                    if (PreDefined_Flag)
                    {
                        Indices_Flag = MarketMover_Flag = UserDefined_Flag = false;
                        MarketsComboSelectedItem = MarketsCombo[0];
                        ScripProfComboSelectedItem = ScripProfilingCombo[0];
                        MarketMoversSelectedItem = MarketMoversCombo[0];
                        GroupSelectedItem = GroupCombo[0];
                    }
                    // FileType is set before the tab limit check, so it reads PreDefine even when
                    // no tab ends up being added.
                    FileType = MarketWatchModel.FileType.PreDefine.ToString();

                    if (!CheckTouchlineMktWatchCount(parameter))
                        return;

                    // The Name "PreDefined" matches none of UserDefine, MarketMovers or Indices.
                    // OnTabSelectionChanged therefore loads this tab through its last branch,
                    // which chooses rows by CurrentTabSlected.
                    TabCloseButton tabCloseButton = new TabCloseButton();
                    TabItem newItem = new TabItem();
                    newItem.Header = tabCloseButton;
                    newItem.FontFamily = new FontFamily("Segoe UI");
                    newItem.FontWeight = FontWeights.Bold;

                    Tab.Items.Add(newItem);
                    newItem.Name = "PreDefined";
                    newItem.IsSelected = true;
                    // This method adds no rows, so the count in the title is that of the
                    // collection as it stood before the new tab.
                    TitleTouchLine = "MarketWatch "+CurrentTabSlected + '-' + ObjTouchlineDataCollection.Count.ToString() + '/' + "3000";
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, String.Empty); //Log Exception.'-1' is specified for non logged-in users.
                }
                finally
                {
                    Indices_Flag = MarketMover_Flag = UserDefined_Flag = true;
                }
            }
        }

        #endregion

        #region Market Movers Watch

        /// <summary>
        /// Opens a market movers tab for the selected mover type. Unlike the predefined handler, a
        /// failure is logged and then rethrown. The finally block still restores the PreDefined,
        /// Indices and UserDefined flags; MarketMover_Flag is never changed in this method.
        /// </summary>
        private void OnClickOfMarketMoversCombo(object parameter)
        {
            #region Code for Save Prompt
            if (FileType == MarketWatchModel.FileType.UserDefine.ToString() && isWatchChanged == true)
            {

                if (MessageBox.Show("Do you want to Save the Watch?", "Save", System.Windows.MessageBoxButton.YesNo)
                    == MessageBoxResult.Yes)
                {
                    //Perform save
                    OnClickOfSaveProfileSelection(null);
                    isWatchChanged = false;
                }
                else
                    isWatchChanged = false;
            }
            #endregion
            if (parameter != null)
            {
                dataGrid.Visibility = Visibility.Visible;
                try
                {
                    // A parameter that is not a Tuple<object, object> throws here, and the catch
                    // logs it and rethrows it to the caller.
                    Tuple<object, object> TupleValue = (Tuple<object, object>)parameter;
                    DataGrid Datagrid = TupleValue.Item1 as DataGrid;
                    TabControl Tab = TupleValue.Item2 as TabControl;

                    // The first combo entry is the placeholder, so picking it adds no tab.
                    if (MarketMoversSelectedItem == MarketMoversCombo[0])
                        return;

                    if (MarketMover_Flag)
                    {

                        PreDefined_Flag = Indices_Flag = UserDefined_Flag = false;
                        PreDefinedComboSelectedItem = PreDefinedCombo[0];
                        MarketsComboSelectedItem = MarketsCombo[0];
                        ScripProfComboSelectedItem = ScripProfilingCombo[0];

                        #region Criteria select
                        // For Directional Movers, IsDateWizeCriteria rejects the Cover groups. For
                        // example, group "Cover Today" shows a warning and returns before FileType
                        // is set or any tab is added.
                        if (MarketMoversSelectedItem == "Directional Movers")
                        {
                            bool flag = IsDateWizeCriteria(MarketMoversSelectedItem, GroupSelectedItem);
                            if (!flag)
                                return;
                        }
                        #endregion
                    }

                    FileType = MarketWatchModel.FileType.MarketMovers.ToString();

                    if (!CheckTouchlineMktWatchCount(parameter))
                        return;
                    TabCloseButton tabCloseButton = new TabCloseButton();
                    TabItem newItem = new TabItem();
                    newItem.Header = tabCloseButton;
                    newItem.FontFamily = new FontFamily("Segoe UI");
                    newItem.FontWeight = FontWeights.Bold;
                    Tab.Items.Add(newItem);
                    // OnTabSelectionChanged tests for this Name to start the rotating movers timer
                    // and turn off column sorting.
                    newItem.Name = MarketWatchModel.DefaultProfileName.MarketMovers.ToString();
                    newItem.IsSelected = true;

                    TitleTouchLine = "MarketWatch " + CurrentTabSlected + '-' + ObjTouchlineDataCollection.Count.ToString() + '/' + "3000";
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, String.Empty); //Log Exception.'-1' is specified for non logged-in users.
                    throw;
                }
                finally
                {
                    PreDefined_Flag = Indices_Flag = UserDefined_Flag = true;
                }
            }
        }

        #endregion

        #region Predefined watch merge115
        /// <summary>
        /// Rebuilds the touchline rows for the newly selected tab while holding
        /// MainWindowVM.TLMutex, which is created on first use. The movers timer is stopped on
        /// entry, and in this method only the market movers branch starts it again. With a null
        /// parameter the method still prompts, stops the timer and takes and releases the mutex,
        /// but leaves the rows alone.
        /// </summary>
        private void OnTabSelectionChanged(object parameter)
        {
            #region Code for Save Prompt
            if (FileType == MarketWatchModel.FileType.UserDefine.ToString() && isWatchChanged == true)
            {

                if (MessageBox.Show("Do you want to Save the Watch?", "Save", System.Windows.MessageBoxButton.YesNo)
                    == MessageBoxResult.Yes)
                {
                    //Perform save
                    OnClickOfSaveProfileSelection(null);
                    isWatchChanged = false;
                }
                else
                    isWatchChanged = false;
            }
            #endregion
            if (MainWindowVM.TLMutex == null) MainWindowVM.TLMutex = new Mutex();
            // WaitOne blocks until no other thread owns the mutex. A Mutex belongs to the thread
            // that took it, so it must be released on that same thread, once for each wait.
            MainWindowVM.TLMutex.WaitOne();
            MktMoverTimer.Stop();
            if (parameter != null)
            {
                try
                {
                    int decimalLocator = 0;
                    int counter = 0;
                    int IxCount = 0; //this is to avoid updating the Index as many times as for the number of scrips in the profile. Currently it is getting updated to Index of No. of Scrips in the profile for each scrip.
                    isEnableFilter = true;
                    Tuple<object, object> TupleValue = (Tuple<object, object>)parameter;
                    DataGrid Datagrid = TupleValue.Item1 as DataGrid;
                    TabControl Tab = TupleValue.Item2 as TabControl;

                    if (Tab.SelectedItem != null)
                    {
                        // Only the first column found with a sort direction is cleared, and then
                        // the loop stops. Together with the HardReset mode, the new tab starts
                        // unsorted.
                        foreach (var item in Datagrid.Columns)
                        {
                            if (item.SortDirection != null)
                            {
                                item.SortDirection = null;
                                break;
                            }
                        }

                        ResultSort._SortMode = Enumerations.DataGridReset.HardReset;
                        CommonFrontEnd.Global.UserDetails.SelectedTab = TabName;

                        CommonFrontEnd.Global.UserDetails.SelectedTabType = ((FrameworkElement)Tab.SelectedItem).Name;

                        // Header sorting is turned off only for market movers tabs, so their rows
                        // keep the order in which the movers list delivers them.
                        if (CommonFrontEnd.Global.UserDetails.SelectedTabType == MarketWatchModel.DefaultProfileName.MarketMovers.ToString())
                            Datagrid.CanUserSortColumns = false;
                        else
                            Datagrid.CanUserSortColumns = true;

                        counter = ObjTouchlineDataCollection.Count;

                        // At this point FileType still holds the type of the tab being left,
                        // because each branch below assigns it again. So UnsubscribeForNseScrip
                        // runs only when the user leaves a user-defined watch.
                        if (FileType == MarketWatchModel.FileType.UserDefine.ToString())
                        {
                            UnsubscribeForNseScrip();
                        }

                        ObjTouchlineDataCollection.Clear();
                        // Takes DecimalLocatorSyb from the master entry with key 1, or 0 when
                        // there is no such entry.
                        decimalLocator = MasterSharedMemory.objMasterDicSyb.Where(lst => lst.Key == 1).Select(lst => lst.Value.DecimalLocatorSyb).FirstOrDefault();
                        if (((FrameworkElement)Tab.SelectedItem).Name == MarketWatchModel.DefaultProfileName.UserDefine.ToString())
                        {
                            #region MarketWatch1
                            // No server reply: the rows come from the file of the tab's watch,
                            // the one CookTouchLineData reads by TabType.
                            string tabType = TabType;
                            // TabType is restored right after the call, so switching tabs does not
                            // change the tab type that the combo handlers compare against.
                            TabType = (string)((FrameworkElement)Tab.SelectedItem).Tag;
                            CookTouchLineData(null);
                            TabType = tabType;
                            // FileType is assigned after the load, so CookTouchLineData still sees
                            // the FileType of the tab being left.
                            FileType = MarketWatchModel.FileType.UserDefine.ToString();
                            #endregion
                        }
                        else if (((FrameworkElement)Tab.SelectedItem).Name == MarketWatchModel.DefaultProfileName.MarketMovers.ToString())
                        {
                            #region MarketMovers
                            FileType = MarketWatchModel.FileType.MarketMovers.ToString();
                            isEnableFilter = false;
                            #region Rotational Module

                            // The interval is in seconds. For example, a MarketMoverFrequency of 3
                            // gives 30, and TimeSpan(0, 0, 0, 30, 0) is 30 seconds.
                            int interval = UtilityApplicationDetails.GetInstance.MarketMoverFrequency * 10;
                            MktMoverFirstTime = true;
                            string exchangeType = "";
                            string sortType = "";
                            if (!string.IsNullOrEmpty(CurrentTabSlected))
                            {
                                // CurrentTabSlected is split at the first '-' into an exchange
                                // part and a sort part, e.g. "ZALVITRO-Gainers" gives "ZALVITRO" and
                                // "Gainers"; with no '-' both stay empty and are passed on as
                                // empty strings.
                                int index = CurrentTabSlected.IndexOf('-');
                                if (index > -1)
                                {
                                    exchangeType = CurrentTabSlected.Substring(0, index);
                                    sortType = CurrentTabSlected.Substring(index + 1);
                                }
                            }
                            // On the first movers tab, the timer is created and wired, the movers
                            // list is requested with the combo's mover type and trimmed group, and
                            // the timer is started. Execution then falls through to the lines
                            // below, which stop the timer and request the list again with the
                            // values parsed from the tab name.
                            if (MktMoverTimer == null)
                            {
                                MktMoverTimer = new DispatcherTimer();
                                MktMoverTimer.Interval = new TimeSpan(0, 0, 0, interval, 0);
                                MktMoverTimer.Tick += MktMoverRotationalFun;
                                OnClickOfMarketMovers(MarketMoversSelectedItem, GroupSelectedItem.Trim());
                                MktMoverTimer.Start();
                                MktMoverTimer.IsEnabled = true;
                            }
                            MktMoverTimer.Stop();
                            MktMoverTimer.Interval = new TimeSpan(0, 0, 0, interval, 0);
                            // Removing the handler before adding it keeps exactly one
                            // MktMoverRotationalFun subscription, however often a movers tab is
                            // selected.
                            MktMoverTimer.Tick -= MktMoverRotationalFun;
                            MktMoverTimer.Tick += MktMoverRotationalFun;

                            #endregion

                            OnClickOfMarketMovers(exchangeType, sortType);
                            // The timer restarts after the request, so the first tick comes one
                            // full interval after this load.
                            MktMoverTimer.Start();
                            #endregion
                        }
                        else if (((FrameworkElement)Tab.SelectedItem).Name == MarketWatchModel.DefaultProfileName.Indices.ToString())
                        {
                            #region Indices
                            FileType = MarketWatchModel.FileType.Indices.ToString();

                            // Indices rows come from master scrips of the INDEX instrument type
                            // that have zero ExpiryDate1Syb and SecurityIDSyb. Their master
                            // IndicativeScripCodeSyb must equal the text of both the broadcast
                            // indicative code and the broadcast indicative exchange code cached
                            // for that scrip.
                            foreach (ScripMasterSybas item in MasterSharedMemory.MainListSybas.Where(a => ((a.InstrumentId == Convert.ToInt32(Models.InstrumentNature.INDEX) && MasterSharedMemory.objMasterDicSyb.Where(lst => lst.Key == a.ScripCodeSyb)
                .Select(lst => lst.Value.IndicativeScripCodeSyb == TempDataCache._BCastIndicativeCode.Where(x => x.Key == a.ScripCodeSyb).FirstOrDefault().Value.ToString()).FirstOrDefault())
                && ((a.ExpiryDate1Syb == 0 && a.SecurityIDSyb == 0) &&
                (MasterSharedMemory.objMasterDicSyb.Where(lst => lst.Key == a.ScripCodeSyb)
                .Select(lst => lst.Value.IndicativeScripCodeSyb == TempDataCache._BCastIndicativeExchCode.Where(x => x.Key == a.ScripCodeSyb).FirstOrDefault().Value.ToString()).FirstOrDefault()))
                )))
                            {

                                #region BackCastList
                                SubscribeList.SubscribeScrip subBC = new SubscribeList.SubscribeScrip();
                                int scripcode = item.ScripCodeSyb;

                                // A scrip code of 0 skips the validity check; any other code that
                                // ValidScripOrNot rejects is left out.
                                if (scripcode != 0 && !CommonFunctions.ValidScripOrNot(scripcode))
                                {
                                    continue;

                                }
                                MarketWatchModel objMrktwatch = new MarketWatchModel();
                                ScripDetails objScripdetail = new ScripDetails();
                                objMrktwatch.Scriptcode0 = scripcode;
                                objMrktwatch.ScriptId0 = CommonFunctions.GetScripId(scripcode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                objMrktwatch.AssetL = "";
                                objMrktwatch.ExpiryDateL0 = String.Empty;
                                objMrktwatch.StrikePriceL0 = String.Empty;
                                // IxCount numbers the rows 0, 1, 2 and so on in the order they are
                                // added; for example, the third row added gets Index 2.
                                objMrktwatch.Index = IxCount++;
                                objMrktwatch.IsVisible = true;
                                // DecimalPnt is overwritten for each row, so after the loop it
                                // holds the value of the last row added.
                                DecimalPnt = CommonFunctions.GetDecimal(objMrktwatch.Scriptcode0, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);

                                ObjTouchlineDataCollection.Add(objMrktwatch);
                                #endregion

                            }
                            #endregion
                        }
                        else
                        {
                            // Any tab Name not matched above, including "PreDefined" from the
                            // predefined combo, is loaded here by comparing CurrentTabSlected with
                            // resource strings. A name that matches none of them leaves the
                            // collection empty.
                            FileType = MarketWatchModel.FileType.PreDefine.ToString();

                            #region Predefined Tab
                            if (CurrentTabSlected == CommonFrontEnd.Resources.GlobalIndices)
                            {
                                int scripCode = 0;
                                // A null or empty base dictionary leaves this tab with no rows.
                                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                                {
                                    foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO)
                                    {
                                        scripCode = Convert.ToInt32(item.Key);
                                        // Global indices lists the base ZALVITRO scrips whose
                                        // CallAuctionIndicator is "N". The branches below use the
                                        // same loop for "Y", "7" and "A", so each tab shows one
                                        // auction category.
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].CallAuctionIndicator == "N")
                                        {
                                            if (scripCode != 0 && !CommonFunctions.ValidScripOrNot(scripCode))
                                            {
                                                continue;
                                            }
                                            MarketWatchModel objMrktwatch = new MarketWatchModel();
                                            ScripDetails objScripdetail = new ScripDetails();
                                            objMrktwatch.Scriptcode0 = scripCode;
                                            objMrktwatch.ScriptId0 = CommonFunctions.GetScripId(scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            objMrktwatch.AssetL = String.Empty;
                                            objMrktwatch.ExpiryDateL0 = String.Empty;
                                            objMrktwatch.StrikePriceL0 = String.Empty;
                                            objMrktwatch.Index = IxCount++;
                                            objMrktwatch.IsVisible = true;
                                            DecimalPnt = CommonFunctions.GetDecimal(objMrktwatch.Scriptcode0, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            ObjTouchlineDataCollection.Add(objMrktwatch);
                                        }
                                        else
                                            continue;

                                    }
                                }

                            }
                            else if (CurrentTabSlected == CommonFrontEnd.Resources.ZalvitroAuction)
                            {
                                int scripCode = 0;
                                // Same loop as the global indices branch, keeping the entries
                                // marked "Y".
                                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                                {
                                    foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO)
                                    {
                                        scripCode = Convert.ToInt32(item.Key);
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].CallAuctionIndicator == "Y")
                                        {
                                            if (scripCode != 0 && !CommonFunctions.ValidScripOrNot(scripCode))
                                            {
                                                continue;

                                            }
                                            MarketWatchModel objMrktwatch = new MarketWatchModel();
                                            ScripDetails objScripdetail = new ScripDetails();
                                            objMrktwatch.Scriptcode0 = scripCode;
                                            objMrktwatch.ScriptId0 = CommonFunctions.GetScripId(scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            objMrktwatch.AssetL = String.Empty;
                                            objMrktwatch.ExpiryDateL0 = String.Empty;
                                            objMrktwatch.StrikePriceL0 = String.Empty;
                                            objMrktwatch.Index = IxCount++;
                                            objMrktwatch.IsVisible = true;
                                            DecimalPnt = CommonFunctions.GetDecimal(objMrktwatch.Scriptcode0, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            ObjTouchlineDataCollection.Add(objMrktwatch);

                                        }
                                        else
                                            continue;
                                    }
                                }


                            }
                            else if (CurrentTabSlected == CommonFrontEnd.Resources.ZalvitroNonCs)
                            {
                                // Same loop again, keeping the entries marked "7".
                                int scripCode = 0;

                                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                                {
                                    foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO)
                                    {
                                        scripCode = Convert.ToInt32(item.Key);
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].CallAuctionIndicator == "7")
                                        {
                                            if (scripCode != 0 && !CommonFunctions.ValidScripOrNot(scripCode))
                                            {
                                                continue;
                                            }
                                            MarketWatchModel objMrktwatch = new MarketWatchModel();
                                            ScripDetails objScripdetail = new ScripDetails();
                                            objMrktwatch.Scriptcode0 = scripCode;
                                            objMrktwatch.ScriptId0 = CommonFunctions.GetScripId(scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            objMrktwatch.AssetL = String.Empty;
                                            objMrktwatch.ExpiryDateL0 = String.Empty;
                                            objMrktwatch.StrikePriceL0 = String.Empty;
                                            objMrktwatch.Index = IxCount++;
                                            objMrktwatch.IsVisible = true;
                                            DecimalPnt = CommonFunctions.GetDecimal(objMrktwatch.Scriptcode0, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            ObjTouchlineDataCollection.Add(objMrktwatch);
                                        }
                                        else
                                            continue;
                                    }
                                }
                            }
                            else if (CurrentTabSlected == CommonFrontEnd.Resources.ZalvitroNonCsA)
                            {
                                // Same loop again, keeping the entries marked "A".
                                int scripCode = 0;

                                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                                {
                                    foreach (var item in MasterSharedMemory.objMastertxtDictBaseZALVITRO)
                                    {
                                        scripCode = Convert.ToInt32(item.Key);
                                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].CallAuctionIndicator == "A")
                                        {
                                            if (scripCode != 0 && !CommonFunctions.ValidScripOrNot(scripCode))
                                            {
                                                continue;
                                            }
                                            MarketWatchModel objMrktwatch = new MarketWatchModel();
                                            ScripDetails objScripdetail = new ScripDetails();
                                            objMrktwatch.Scriptcode0 = scripCode;
                                            objMrktwatch.ScriptId0 = CommonFunctions.GetScripId(scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            objMrktwatch.AssetL = String.Empty;
                                            objMrktwatch.ExpiryDateL0 = String.Empty;
                                            objMrktwatch.StrikePriceL0 = String.Empty;
                                            objMrktwatch.Index = IxCount++;
                                            objMrktwatch.IsVisible = true;
                                            DecimalPnt = CommonFunctions.GetDecimal(objMrktwatch.Scriptcode0, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                                            ObjTouchlineDataCollection.Add(objMrktwatch);
                                        }
                                        else
                                            continue;

                                    }
                                }

                            }
                            #endregion
                        }

                        // Called after the collection is rebuilt, so it works on the new tab's
                        // rows.
                        DataGrid_SuscribeList();


                        #region Load mapping here
                        // The mapping is loaded after the rows and before LoadWatchScrips.
                        ScripProfilingVM.LoadMapping();
                        #endregion

                        LoadWatchScrips(TabName, false);
                    }

                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, String.Empty); //Log Exception.'-1' is specified for non logged-in users.
                    // On an exception this return runs only after the finally block, and it skips
                    // the ReleaseMutex at the end of the method, so the mutex is released here.
                    MainWindowVM.TLMutex.ReleaseMutex();
                    return;
                }
                finally
                {

                    // The title shows the tab name, the row count and the fixed display limit of
                    // 3000, e.g. "MarketWatch ZALVITRO Auction-120/3000".
                    TitleTouchLine = "MarketWatch " + CurrentTabSlected + '-' + ObjTouchlineDataCollection.Count.ToString() + '/' + "3000";
                    // SearchTemplist is a list of the rows as they stand after loading. It is
                    // taken in the finally block, so it and the title are refreshed even when
                    // loading failed partway; they then show however many rows were added.
                    SearchTemplist = ObjTouchlineDataCollection.Cast<MarketWatchModel>().ToList();
                    if (dataGrid != null)
                        dataGrid.Focus();
                }
            }
            // On the normal path, and when parameter is null, the mutex taken above is released
            // here.
            MainWindowVM.TLMutex.ReleaseMutex();
        }
        #endregion

        #region Criteria select
        /// <summary>
        /// Returns false only for the "Directional Movers" type combined with one of the six Cover
        /// groups, and it shows a warning before doing so. Every other pair returns true, for
        /// example "Directional Movers" with a group that is not a Cover group, or any other mover
        /// type with "Cover Today".
        /// </summary>
        private bool IsDateWizeCriteria(string directionalMove, string type)
        {
            if (directionalMove == "Directional Movers")
            {
                if (type == "Cover Today" || type == "Cover Tomorrow" || type == "Cover This Week" || type == "Cover Next Week" || type == "Cover This Month" || type == "Cover Next Month")
                {

                    MessageBox.Show("Cover Share Criteria is not available now .Kindly wait for system update!", "Error", MessageBoxButton.OK, MessageBoxImage.Warning);
                    return false;
                }
            }
            return true;
        }
        #endregion

        #region Rotational Module
        /// <summary>
        /// Tick handler for MktMoverTimer. It splits CurrentTabSlected at the first '-' the same
        /// way the movers branch of OnTabSelectionChanged does and passes both parts to the
        /// objMktMoverTimer delegate. The timer is disabled before the call, so no further tick
        /// fires until it is enabled again. When the delegate is null, nothing is done and the
        /// timer keeps running.
        /// </summary>
        private static void MktMoverRotationalFun(object sender, EventArgs e)
        {
            string exchangeType = "";
            string sortType = "";
            if (!string.IsNullOrEmpty(CurrentTabSlected))
            {
                int index = CurrentTabSlected.IndexOf('-');
                if (index > -1)
                {
                    exchangeType = CurrentTabSlected.Substring(0, index);
                    sortType = CurrentTabSlected.Substring(index + 1);
                }
            }
            if (objMktMoverTimer != null)
            {
                MktMoverTimer.IsEnabled = false;
                objMktMoverTimer(exchangeType, sortType);
            }
        }

        #endregion
    }
}
