/*
 * Keeps the market-watch grid's live quote subscriptions matched to the rows on screen, and
 * reorders rows by drag and drop, scrip insertion or column sort. Every reorder path rebuilds the
 * shared ObjTouchlineDataCollection from a working list, renumbers each row's Index from zero, and
 * then calls DataGrid_SuscribeList. DataGrid_SuscribeList rebuilds TouchLineList and the master
 * subscription map from the visible window and refreshes those rows from in-memory scrip data.
 * Mouse and drag handlers start a single-row drag and accept drops, and updateMWDataGridItems
 * passes qualifying drops on to updateMarketWatchList. GetScripProfileNames picks which saved
 * profile file supplies the scrip lines.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using Infrastructure;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.ViewModel.Login;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using BowEnums = MarketWatch.Shared.SessionData;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Static property; the setter raises the static change notification on every assignment,
        /// even when the value is unchanged, so bindings to it refresh.
        /// </summary>
        public static string GroupComboSelectedItem
        {
            get { return _groupComboSelectedItem; }
            set
            {
                _groupComboSelectedItem = value;
                NotifyStaticPropertyChanged(nameof(GroupComboSelectedItem));
            }
        }

        /// <summary>
        /// Reads firstVisibleRow, visibleRowCount and LegCount as they stand when called. Any
        /// exception ends the pass where it occurs and is logged, not rethrown, so rows after the
        /// failing one are neither subscribed nor refreshed.
        /// </summary>
        public void DataGrid_SuscribeList()
        {
            try
            {
                SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.Clear();

                // TouchLineList is rebuilt from scratch and appended in grid order, one entry per
                // visible row that passes the token checks.
                TouchLineList.Clear();

                // Walks the visible window of rows, from firstVisibleRow through firstVisibleRow + visibleRowCount inclusive, and stops
                // early at the end of the grid. Only rows in this window end up in TouchLineList
                // and in the master subscription map, which is cleared first, so rows scrolled out
                // of view are dropped from live quotes on every call.
                for (int cnt = firstVisibleRow; cnt <= firstVisibleRow + visibleRowCount; cnt++)
                {
                    // Example: 10 rows, firstVisibleRow 5, visibleRowCount 8 gives cnt 5 to 13,
                    // but the loop stops at cnt 10.
                    if (cnt >= dataGrid.Items.Count)
                        break;

                    TlineListData tlineData = new TlineListData();
                    // The same cnt indexes both the grid's items here and
                    // ObjTouchlineDataCollection below, so those two sequences must be in the same
                    // order.
                    MarketWatchModel Item = (MarketWatchModel)dataGrid.ItemContainerGenerator.Items[cnt];
                    tlineData.ScripCode0 = Convert.ToInt32(Item.MWRFToken0);
                    // A leg-0 token of zero or less skips the whole row: it is not added to
                    // TouchLineList, not subscribed and not refreshed.
                    if (tlineData.ScripCode0 <= 0) continue;
                    tlineData.index0 = cnt;
                    // The key joins token, exchange and market with Default.cDelimiter.
                    tlineData.key0 = Item.MWRFToken0 + Default.cDelimiter + Item.MWRFExchange0 + Default.cDelimiter + Item.MWRFMarket0;

                    // For spread rows every extra leg also needs a positive code; one bad leg
                    // skips the whole row, including its valid leg 0.
                    if (LegCount > 1)
                    {
                        if (LegCount == 2)
                        {
                            tlineData.ScripCode1 = Convert.ToInt32(Item.MWRFToken1);
                            if (tlineData.ScripCode1 <= 0) continue;
                            tlineData.index1 = cnt;
                            tlineData.key1 = Item.MWRFToken1 + Default.cDelimiter + Item.MWRFExchange1 + Default.cDelimiter + Item.MWRFMarket1;
                        }

                        if (LegCount == 3)
                        {
                            tlineData.ScripCode1 = Convert.ToInt32(Item.MWRFToken1);
                            if (tlineData.ScripCode1 <= 0) continue;
                            tlineData.index1 = cnt;
                            tlineData.key1 = Item.MWRFToken1 + Default.cDelimiter + Item.MWRFExchange1 + Default.cDelimiter + Item.MWRFMarket1;

                            tlineData.ScripCode2 = Convert.ToInt32(Item.MWRFToken2);
                            if (tlineData.ScripCode2 <= 0) continue;
                            tlineData.index2 = cnt;
                            tlineData.key2 = Item.MWRFToken2 + Default.cDelimiter + Item.MWRFExchange2 + Default.cDelimiter + Item.MWRFMarket2;
                        }
                    }
                    // A row is only appended after all its legs pass. Subscription entries are
                    // created with UpdateFlag_s 1, and only when the code is not already in the
                    // map, so rows sharing a scrip share one entry.
                    TouchLineList.AddLast(tlineData);
                    if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(tlineData.ScripCode0))
                    {
                        var subScrip = new SubscribeList.SubscribeScrip();
                        subScrip.ScripCode_l = tlineData.ScripCode0;
                        subScrip.UpdateFlag_s = 1;
                        SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(tlineData.ScripCode0, subScrip);
                    }
                    if (LegCount > 1)
                    {
                        if (LegCount == 2)
                        {
                            if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(tlineData.ScripCode1))
                            {
                                var subScrip = new SubscribeList.SubscribeScrip();
                                subScrip.ScripCode_l = tlineData.ScripCode1;
                                subScrip.UpdateFlag_s = 1;
                                SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(tlineData.ScripCode1, subScrip);
                            }
                        }
                        if (LegCount == 3)
                        {
                            if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(tlineData.ScripCode1))
                            {
                                var subScrip = new SubscribeList.SubscribeScrip();
                                subScrip.ScripCode_l = tlineData.ScripCode1;
                                subScrip.UpdateFlag_s = 1;
                                SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(tlineData.ScripCode1, subScrip);
                            }
                            if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(tlineData.ScripCode2))
                            {
                                var subScrip = new SubscribeList.SubscribeScrip();
                                subScrip.ScripCode_l = tlineData.ScripCode2;
                                subScrip.UpdateFlag_s = 1;
                                SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(tlineData.ScripCode2, subScrip);
                            }
                        }
                    }

                    // The type is kept for the reflection lookup of ScripCode0 to ScripCode2 in
                    // the multi-leg branch.
                    Type type = tlineData.GetType();

                    ScripDetails getdata;
                    // When memory holds no data for leg 0, the row's displayed legs are reset and
                    // its refresh is skipped, but its subscriptions added above remain.
                    getdata = MainWindowVM.UpdateScripDataFromMemory(tlineData.ScripCode0);

                    if (getdata == null)
                    {
                        ResetMarketWatchLegItem(ObjTouchlineDataCollection[cnt]);
                        continue;
                    }
                    // ScripID is replaced with the id for the configured exchange name before the
                    // row is updated.
                    getdata.ScripID = CommonFunctions.GetScripId(tlineData.ScripCode0, FrontEndSettings.ExchangeNameType.ExchangeName);

                    // Single-leg rows are updated once. Formula-column failures are caught
                    // separately, so the row's base update still stands.
                    if (LegCount == 1)
                    {
                        if (cnt > -1 && cnt < ObjTouchlineDataCollection.Count)
                        {
                            UpdateMarketWatchLegItem(cnt, getdata);

                            try
                            {
                                if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                {
                                    UpdateFormulaColumns(cnt, getdata, 0);
                                }
                            }
                            catch (Exception ex)
                            {
                                Logger.WriteLog("Exception in DataGrid_SuscribeList: " + ex.StackTrace + ex.Message);
                            }
                        }
                    }
                    else
                    {
                        for (int legIdx = 0; legIdx < LegCount; legIdx++)
                        {
                            // The property name is built as "ScripCode" + legIdx (legIdx 2 gives
                            // ScripCode2), so this relies on those being public properties of
                            // TlineListData with those exact names.
                            PropertyInfo Propnew = type.GetProperty("ScripCode" + legIdx);
                            getdata = MainWindowVM.UpdateScripDataFromMemory(Convert.ToInt32(Propnew.GetValue(tlineData).ToString()));

                            if (LegCount == 2)
                                if (cnt > -1 && cnt < ObjTouchlineDataCollection.Count)
                                {
                                    UpdateMarketWatchLegItem(cnt, getdata, 0);
                                    UpdateMarketWatchLegItem(cnt, getdata, 1);

                                    try
                                    {
                                        if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                        {
                                            UpdateFormulaColumns(cnt, getdata, 0);
                                            UpdateFormulaColumns(cnt, getdata, 1);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        Logger.WriteLog("Exception in DataGrid_SuscribeList: " + ex.StackTrace + ex.Message);
                                    }
                                }

                            if (LegCount == 3)
                                if (cnt > -1 && cnt < ObjTouchlineDataCollection.Count)
                                {
                                    UpdateMarketWatchLegItem(cnt, getdata, 0);
                                    UpdateMarketWatchLegItem(cnt, getdata, 1);
                                    UpdateMarketWatchLegItem(cnt, getdata, 2);
                                    try
                                    {
                                        if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                        {
                                            UpdateFormulaColumns(cnt, getdata, 0);
                                            UpdateFormulaColumns(cnt, getdata, 1);
                                            UpdateFormulaColumns(cnt, getdata, 2);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        Logger.WriteLog("Exception in DataGrid_SuscribeList: " + ex.StackTrace + ex.Message);
                                    }
                                }
                        }
                    }
                }

                // Cleared after every pass, whatever triggered it.
                IsMktColumnSort = false;

                // The map was emptied at the start, so the scrip selected in order entry is added
                // back here. Without this, it would stop getting updates whenever it is not on a
                // visible row.
                if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(Convert.ToInt32(OrderEntryUC_VM.SelectedScripCodeNew)))
                {
                    var subScrip = new SubscribeList.SubscribeScrip();
                    subScrip.ScripCode_l = Convert.ToInt32(OrderEntryUC_VM.SelectedScripCodeNew);
                    subScrip.UpdateFlag_s = 1;
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(subScrip.ScripCode_l, subScrip);
                }

                // WorkerProcess.TLMScripcode is added back for the same reason.
                if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(Convert.ToInt32(WorkerProcess.TLMScripcode)))
                {
                    var subScrip = new SubscribeList.SubscribeScrip();
                    subScrip.ScripCode_l = Convert.ToInt32(WorkerProcess.TLMScripcode);
                    subScrip.UpdateFlag_s = 1;
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(subScrip.ScripCode_l, subScrip);
                }

                // When IsINSTLoggedIN is set, BowProcessor.NSESubCount is zeroed before
                // Subscribe_ZALVITRO_NSE_Scrip_INST(true) runs, and that call comes after the map
                // is complete.
                if (BowEnums.GETInstance.IsINSTLoggedIN)
                {
                    BowProcessor.NSESubCount = 0;
                    BowProcessor.Subscribe_ZALVITRO_NSE_Scrip_INST(true);
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Exception in DataGrid_SuscribeList: " + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Returns either the lines of a saved profile file or the input unchanged. Combo entries
        /// naming MarketWatch1 are checked first, so it wins when both names are present. The test
        /// is a substring match: an entry such as "MarketWatch12" also counts. When neither name is
        /// found, ReadDefault is set. When the combo is null or empty, nothing is set.
        /// </summary>
        private static string[] GetScripProfileNames(string[] values)
        {
            if (ScripProfilingCombo?.Count > 0)
            {
                string userDefineFile = string.Empty;

                if (ScripProfilingCombo.Any(x => x.Contains(MarketWatchModel.DefaultProfileName.MarketWatch1.ToString())))
                {
                    userDefineFile = Path.Combine(marketWatchDirectory.ToString(), MarketWatchModel.DefaultProfileName.MarketWatch1.ToString());
                    // The file path is the market-watch directory plus the profile name plus the
                    // TLEXT setting as extension. If that file is missing, values comes back
                    // unchanged, yet TabName, FileType and TabType are still set.
                    if (File.Exists(userDefineFile + Properties.Settings.Default.TLEXT))
                        values = File.ReadAllLines(userDefineFile + Properties.Settings.Default.TLEXT);
                    TabName = MarketWatchModel.DefaultProfileName.MarketWatch1.ToString();
                    FileType = MarketWatchModel.FileType.UserDefine.ToString();
                    TabType = MarketWatchModel.FileType.UserDefine.ToString();
                    return values;
                }
                else if (ScripProfilingCombo.Any(x => x.Contains(MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString())))
                {
                    userDefineFile = Path.Combine(marketWatchDirectory.ToString(), MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString());
                    if (File.Exists(userDefineFile + Properties.Settings.Default.TLEXT))
                        values = File.ReadAllLines(userDefineFile + Properties.Settings.Default.TLEXT);
                    TabName = MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString();
                    FileType = MarketWatchModel.FileType.UserDefine.ToString();
                    TabType = MarketWatchModel.FileType.UserDefine.ToString();
                    return values;
                }
                else
                {
                    ReadDefault = true;
                }
            }
            return values;
        }

        /// <summary>
        /// Edits a copy of the rows, then rebuilds the bound collection in the new order. Grid
        /// sorting is disabled and the sort arrow cleared, since a manual order no longer follows
        /// any column. Finally it restores the selection, scrolls to it and re-subscribes the
        /// visible rows.
        /// </summary>
        private void updateMarketWatchList(object param, string updateType)
        {
            try
            {
                List<MarketWatchModel> MarketWatchData = new List<MarketWatchModel>();
                // The copy lets rows be removed and inserted without touching the bound collection
                // until the rebuild.
                MarketWatchData = ObjTouchlineDataCollection.ToList();

                int marketWatchIdx = 0;
                MarketWatchModel item = null;

                if (updateType == FrontEndConstants.DragNDrop)
                {
                    DragEventArgs source = param as DragEventArgs;

                    int sourceIndex = 0; // Source Item

                    string scriptId0 = ((MarketWatchModel)((System.Windows.Controls.Primitives.MultiSelector)source.Source).SelectedItem).ScriptId0;
                    // orign is the dragged row's position, taken from the drag source's selection.
                    int orign = ((System.Windows.Controls.Primitives.MultiSelector)source.Source).SelectedIndex;
                    if (orign < 0 || orign > ObjTouchlineDataCollection.Count)
                        return;

                    UIElement x = (UIElement)source.OriginalSource;
                    // The element under the drop point carries the dropped-on row as its
                    // DataContext.
                    MarketWatchModel originTargetItem = (x as FrameworkElement).DataContext as MarketWatchModel;
                    sourceIndex = MWdatagrid.SelectedIndex;


                    // Selecting the dropped-on row is how its index is found; the original
                    // selection is put back afterwards.
                    MWdatagrid.SelectedItem = originTargetItem; // New Target Item
                    int targetIndex = MWdatagrid.SelectedIndex;
                    if (targetIndex < 0 || targetIndex > ObjTouchlineDataCollection.Count)
                        return;

                    item = (MarketWatchModel)MWdatagrid.SelectedItem;

                    // The dragged row takes the target's old position. Example: [A,B,C,D], drag A
                    // (0) onto C (2): removing gives [B,C,D], inserting at 2 gives [B,C,A,D].
                    // Dragging D (3) onto B (1) gives [A,D,B,C].
                    MarketWatchModel itemQ = MarketWatchData[orign];
                    MarketWatchData.RemoveAt(orign);
                    MarketWatchData.Insert(targetIndex, itemQ);
                    MWdatagrid.SelectedIndex = sourceIndex;
                }
                else if (updateType == FrontEndConstants.FindScrip)
                {
                    // The new scrip goes just below the selected row, or at the end when nothing
                    // is selected. Example: selected index 2 of 5 rows puts it at 3, and index 3
                    // becomes the selection.
                    MarketWatchModel scriptId = (param as MarketWatchModel);

                    int currentIndex = MWdatagrid.SelectedIndex;
                    if (currentIndex < 0)
                        currentIndex = ObjTouchlineDataCollection.Count;
                    else
                        currentIndex += 1;

                    MarketWatchData.Insert(currentIndex, scriptId);
                    marketWatchIdx = currentIndex;
                }
                else if (param is MarketWatchModel)
                {
                    // A scrip added from the insert window or a server reply, or an empty row,
                    // goes last: its callers give it the row count as its Index.
                    MarketWatchData.Add((MarketWatchModel)param);
                    marketWatchIdx = MarketWatchData.Count - 1;
                }

                DataGrid _dataGrid = null;
                _dataGrid = MWdatagrid;

                // The static ResultSort._SortMode is zeroed and column sorting turned off before
                // the collection is emptied.
                ResultSort._SortMode = 0;
                _dataGrid.CanUserSortColumns = false;
                if (_dataGrid.CurrentColumn != null)
                    _dataGrid.CurrentColumn.SortDirection = null;
                ObjTouchlineDataCollection.Clear();

                int i = 0;
                // The same model instances are reinserted, each with Index set to its new position
                // 0, 1, 2 and so on. hasMarketWatchChanged is only set when at least one row
                // exists.
                foreach (MarketWatchModel MWmodel in MarketWatchData)
                {
                    MarketWatchModel MWm = new MarketWatchModel();
                    MWm = MWmodel;
                    MWm.Index = i++;
                    ObjTouchlineDataCollection.Insert(MWm.Index, MWm);
                    hasMarketWatchChanged = true;
                }

                _dataGrid.CanUserSortColumns = false;
                // For a drag, marketWatchIdx is still 0; item then overrides it, leaving the
                // dropped-on row selected, e.g. C at index 1 in the first example above.
                MWdatagrid.SelectedIndex = marketWatchIdx;

                if (item != null)
                    MWdatagrid.SelectedItem = item;

                if (MWdatagrid.SelectedItem != null)
                    MWdatagrid.ScrollIntoView(MWdatagrid.SelectedItem);

                // Rows may have moved into or out of the visible window, so subscriptions are
                // rebuilt.
                DataGrid_SuscribeList();

            }
            catch (Exception)
            {
                // Rethrows unchanged, unlike DataGrid_SuscribeList, which logs and swallows.
                throw;
            }
        }

        /// <summary>
        /// Acts only when a row is selected, the tab type is not Touchline and exactly one row is
        /// selected in the drag source. The drop must also land on a cell or row header, tested on
        /// the string form of OriginalSource.
        /// </summary>
        private void updateMWDataGridItems(Object param)
        {
            DragEventArgs e = param as DragEventArgs;

            if (SelectedItem != null && UserDetails.SelectedTabType != MarketWatchModel.FileType.Touchline.ToString())
            {
                int SelectedIndex = ((System.Windows.Controls.Primitives.MultiSelector)e.Source).SelectedItems.Count;

                if (SelectedIndex == 1)
                {
                    string target = e.OriginalSource.ToString();

                    if (target == "System.Windows.Controls.DataGridCell" || target == "System.Windows.Controls.DataGridRowHeader")
                    {
                        // The literal must equal FrontEndConstants.DragNDrop for
                        // updateMarketWatchList to take its drag branch.
                        updateMarketWatchList(e, "DragNDrop");
                    }
                }
            }
        }

        /// <summary>
        /// Toggles direction: a column with no sort or a descending sort becomes ascending, and an
        /// ascending one becomes descending. Ascending maps to mode 1, descending to 2. The sort is
        /// applied through the view, then read back and written into ObjTouchlineDataCollection, so
        /// the sorted order becomes the collection's own order.
        /// </summary>
        public void DataGrid_CustomSorting(DataGridColumn column)
        {
            IComparer comparer = null;
            ListSortDirection direction = (column.SortDirection != ListSortDirection.Ascending) ? ListSortDirection.Ascending : ListSortDirection.Descending;
            column.SortDirection = direction;
            string ss = column.SortMemberPath;
            int _SortMode = 0;

            if (direction == ListSortDirection.Descending)
                _SortMode = 2;
            else if (direction == ListSortDirection.Ascending)
                _SortMode = 1;
            else
                _SortMode = 0;

            List<MarketWatchModel> MarketWatchData = new List<MarketWatchModel>();
            MarketWatchData = dataGrid.ItemContainerGenerator.Items.Cast<MarketWatchModel>().ToList();


            List<MarketWatchModel> ListA = new List<MarketWatchModel>();
            List<MarketWatchModel> ListB = new List<MarketWatchModel>();

            // Column sorting is enabled only while the view is re-sorted, and turned off again at
            // the end.
            dataGrid.CanUserSortColumns = true;
            int start1 = 0;
            int j = 0;
            // The inner loop always runs j to the end, so start1 becomes Count and this loop runs
            // once with rows and not at all when there are none.
            for (int i = 0; i < MarketWatchData.Count; i = start1)
            {
                ObjTouchlineDataCollection.Clear();
                int index = 0;

                for (j = i; j < MarketWatchData.Count; j++)
                {
                    MarketWatchModel newItem = new MarketWatchModel();
                    newItem = MarketWatchData[j];
                    newItem.Index = index++;
                    ObjTouchlineDataCollection.Insert(newItem.Index, newItem);
                    newItem = null;
                }

                // The cast holds when the grid's ItemsSource is a list, whose default view is a
                // ListCollectionView.
                ListCollectionView lcv = (ListCollectionView)CollectionViewSource.GetDefaultView(dataGrid.ItemsSource);
                comparer = new ResultSort(_SortMode, ss);
                // Setting CustomSort re-sorts the view, which is why the static mode can be zeroed
                // right after.
                lcv.CustomSort = comparer;
                ResultSort._SortMode = 0;

                // The view's sorted order is read back here. ListB collects it for the final
                // rebuild.
                ListA = dataGrid.ItemContainerGenerator.Items.Cast<MarketWatchModel>().ToList();
                ListB = ListB.Concat(ListA).ToList();

                start1 = j;
            }
            ResultSort._SortMode = 0;
            ObjTouchlineDataCollection.Clear();
            int i1 = 0;
            // Rows are reinserted in sorted order with Index renumbered from zero.
            foreach (MarketWatchModel MWmodel in ListB)
            {
                MarketWatchModel MWm = new MarketWatchModel();
                MWm = MWmodel;
                MWm.Index = i1++;
                ObjTouchlineDataCollection.Insert(MWm.Index, MWm);
                MWm = null;
            }
            dataGrid.CanUserSortColumns = false;
            // With no rows, the collection stays empty and nothing is scrolled. Otherwise the view
            // jumps to the first row before the visible rows are re-subscribed.
            if (ObjTouchlineDataCollection.Count > 0)
                dataGrid.ScrollIntoView(ObjTouchlineDataCollection[0]);
            DataGrid_SuscribeList();
        }

        /// <summary>
        /// Marking the event handled stops the grid's built-in sort, so row order comes only from
        /// code such as DataGrid_CustomSorting.
        /// </summary>
        public void DataGrid_Sorting(object sender, DataGridSortingEventArgs e)
        {
            DataGridColumn column = e.Column;
            e.Handled = true;
        }


        public void DataGrid_MouseMove(object sender, MouseEventArgs e)
        {
            DataGrid _dataGrid = sender as DataGrid;

            // With no selection, row 0 is used as the drag row.
            var _dataGridRow = _dataGrid.SelectedIndex == -1 ? 0 : ((System.Windows.Controls.Primitives.Selector)sender).SelectedIndex;

            if (_dataGridRow != -1)
            {
                if (_dataGrid != null && _dataGrid.SelectedItems.Count == 1 && _dataGrid.SelectedItem != null && e.LeftButton == MouseButtonState.Pressed)
                {
                    // ContainerFromIndex gives null for a row that is not realized, and then no
                    // drag starts.
                    DataGridRow row = (DataGridRow)((System.Windows.Controls.ItemsControl)e.Source).ItemContainerGenerator.ContainerFromIndex(_dataGridRow);
                    if (row != null)
                    {
                        double rWidth = row.ActualWidth;
                        double colwidth = ((FrameworkElement)((System.Windows.Input.MouseDevice)e.Device).DirectlyOver).ActualWidth;
                        double colHeight = ((FrameworkElement)((System.Windows.Input.MouseDevice)e.Device).DirectlyOver).ActualHeight;

                        // A drag starts only when the element under the mouse exceeds 17 by 17 and
                        // is not as wide as the row itself. DoDragDrop offers Copy only and blocks
                        // until the drop ends.
                        if (colHeight > 17.0 && colwidth > 17.0 && rWidth != colwidth)
                            DragDrop.DoDragDrop(_dataGrid, _dataGrid.SelectedItem, DragDropEffects.Copy);
                    }
                }
            }
        }

        /// <summary>
        /// While entering, the grid accepts Copy or Move. Since the source offers only Copy, the
        /// resulting effect is Copy.
        /// </summary>
        public void DataGrid_DragEnter(object sender, DragEventArgs e)
        {
            DataGrid _dataGrid = sender as DataGrid;
            if (_dataGrid != null)
            {
                e.Effects = DragDropEffects.Copy | DragDropEffects.Move;
            }
        }

        /// <summary>
        /// Leaving the grid shows no allowed drop.
        /// </summary>
        public void DataGrid_DragLeave(object sender, DragEventArgs e)
        {
            DataGrid _dataGrid = sender as DataGrid;
            if (_dataGrid != null)
            {
                e.Effects = DragDropEffects.None;
            }
        }

        /// <summary>
        /// Repeats the DragEnter effects on each move over the grid, so the cursor keeps showing a
        /// valid drop.
        /// </summary>
        public void DataGrid_DragOver(object sender, DragEventArgs e)
        {
            DataGrid _dataGrid = sender as DataGrid;
            if (_dataGrid != null)
            {
                e.Effects = DragDropEffects.Copy | DragDropEffects.Move;
            }
        }
    }
}
