/*
 * Builds a ranked "market movers" touchline (top volume, top value, gainers, losers or block
 * deals) for one market segment and shows it in the touchline grid. LoadMarketWatchLine clears the
 * shared mover dictionary, refills it through AddMktMover from the broadcast scrip details
 * filtered by segment and group, ranks the result, then under TLMutex either builds the grid rows
 * fresh or reconciles them in place. It finishes by subscribing the visible rows' scrips for
 * updates and re-enabling MktMoverTimer. GetMoverScripId picks the display id from whichever
 * master dictionary matches a mover's group.
 */
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using GalaSoft.MvvmLight.CommandWpf;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Rebuilds the mover list for the segment or group in scripGroup and ranks it by the
        /// criterion in data; any other data value leaves the ranked set empty, so a later refresh
        /// removes every row.
        /// </summary>
        private void LoadMarketWatchLine(string data, string scripGroup)
        {
            int index = 0;
            // The mover dictionary is shared and rebuilt from scratch on every call, so earlier
            // results never linger.
            if (MasterSharedMemory.objMktMoverDict == null)
                MasterSharedMemory.objMktMoverDict = new Dictionary<long, MktMoverBase>();
            MasterSharedMemory.objMktMoverDict.Clear();

            if (scripGroup == TouchlineStrings.CurrencySegment())
            {
                foreach (var item in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict)
                {
                    int scripCode = item.Key;
                    // Segment 2 selects currency scrips; each branch below tests its own code (4
                    // commodity, 1 derivative, 5 EGR, 0 for the default branch).
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode].Segment != 2)
                        continue;
                    var master = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO;
                    // Scrips missing from the segment's master are skipped, because the master
                    // supplies the id and group shown in the row.
                    if (master == null || master.Count <= 0 || !master.ContainsKey(scripCode))
                        continue;
                    // A specific group is matched against the master's group name plus the suffix;
                    // the all-groups value lets every scrip through.
                    if (scripGroup != TouchlineStrings.AllGroups() && scripGroup != master[scripCode].GroupName + TouchlineStrings.GroupSuffix())
                        continue;
                    AddMktMover(scripCode, master[scripCode].ScripId, master[scripCode].GroupName);
                }
            }
            else if (scripGroup == TouchlineStrings.CommoditySegment())
            {
                foreach (var item in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict)
                {
                    int scripCode = item.Key;
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode].Segment != 4)
                        continue;
                    var master = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO;
                    if (master == null || master.Count <= 0 || !master.ContainsKey(scripCode))
                        continue;
                    // Every commodity scrip is stored under the single commodity group, with its
                    // contract token number as the id.
                    if (scripGroup != TouchlineStrings.AllGroups() && scripGroup != TouchlineStrings.CommoditySegment())
                        continue;
                    AddMktMover(scripCode, master[scripCode].ContractTokenNumber.ToString(), TouchlineStrings.CommodityGroup());
                }
            }
            else if (scripGroup == TouchlineStrings.DerivativeSegment())
            {
                foreach (var item in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict)
                {
                    int scripCode = item.Key;
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode].Segment != 1)
                        continue;
                    var master = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO;
                    if (master == null || master.Count <= 0 || !master.ContainsKey(scripCode))
                        continue;
                    if (scripGroup != TouchlineStrings.AllGroups() && scripGroup != master[scripCode].GroupName + TouchlineStrings.GroupSuffix())
                        continue;
                    AddMktMover(scripCode, master[scripCode].ScripId, master[scripCode].GroupName);
                }
            }
            else if (scripGroup == TouchlineStrings.EgrSegment())
            {
                // Block deals are delegated to CookTouchLineDataforBlockDeal; the ranking step
                // below still runs on whatever the mover dictionary then holds.
                if (data == TouchlineStrings.BlockDeal())
                {
                    CookTouchLineDataforBlockDeal(scripGroup);
                }
                else
                {
                    foreach (var item in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict)
                    {
                        int scripCode = item.Key;
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode].Segment != 5)
                            continue;
                        var master = MasterSharedMemory.objEGRMasterDictBaseZALVITRO;
                        if (master == null || master.Count <= 0 || !master.ContainsKey(scripCode))
                            continue;
                        if (scripGroup != TouchlineStrings.AllGroups() && scripGroup != master[scripCode].GroupName + TouchlineStrings.GroupSuffix())
                            continue;
                        AddMktMover(scripCode, master[scripCode].ScripId, master[scripCode].GroupName);
                    }
                }
            }
            else
            {
                if (data == TouchlineStrings.BlockDeal())
                {
                    CookTouchLineDataforBlockDeal(scripGroup);
                }
                else
                {
                    foreach (var item in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict)
                    {
                        int scripCode = item.Key;
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode].Segment != 0)
                            continue;
                        var master = MasterSharedMemory.objMastertxtDictBaseZALVITRO;
                        if (master == null || master.Count <= 0 || !master.ContainsKey(scripCode))
                            continue;
                        if (scripGroup != TouchlineStrings.AllGroups() && scripGroup != master[scripCode].GroupName + TouchlineStrings.GroupSuffix())
                            continue;
                        // Scrip codes from 600000 up to 699999 are left out of the default
                        // segment, as are scrips carrying the call auction flag.
                        if (master[scripCode].ScripCode >= 600000L && master[scripCode].ScripCode < 700000L)
                            continue;
                        if (master[scripCode].CallAuctionIndicator == TouchlineStrings.CallAuctionFlag())
                            continue;
                        AddMktMover(scripCode, master[scripCode].ScripId, master[scripCode].GroupName);
                    }
                }
            }

            // With no movers, the mutex and the grid are left untouched and only the timer is
            // re-enabled.
            if (MasterSharedMemory.objMktMoverDict.Count > 0)
            {
                // The ranking lives in the insertion order of the new dictionary, which both row
                // loops enumerate. Volume, value and gainers need a strictly positive value and
                // sort descending, so 8% comes before 3%. Losers need a negative change and sort
                // ascending, so -6% comes before -2%. Block deals sort by scrip id.
                Dictionary<long, MktMoverBase> sortedMovers = new Dictionary<long, MktMoverBase>();
                if (data == TouchlineStrings.TopVolume())
                {
                    sortedMovers = MasterSharedMemory.objMktMoverDict
                        .Where(x => x.Value.TradedVolume > 0)
                        .OrderByDescending(x => x.Value.TradedVolume)
                        .ToDictionary(x => x.Key, x => x.Value);
                }
                else if (data == TouchlineStrings.TopValue())
                {
                    sortedMovers = MasterSharedMemory.objMktMoverDict
                        .Where(x => x.Value.TradedValue > 0)
                        .OrderByDescending(x => x.Value.TradedValue)
                        .ToDictionary(x => x.Key, x => x.Value);
                }
                else if (data == TouchlineStrings.TopGainers())
                {
                    sortedMovers = MasterSharedMemory.objMktMoverDict
                        .Where(x => x.Value.PerChange > 0)
                        .OrderByDescending(x => x.Value.PerChange)
                        .ToDictionary(x => x.Key, x => x.Value);
                }
                else if (data == TouchlineStrings.TopLosers())
                {
                    sortedMovers = MasterSharedMemory.objMktMoverDict
                        .Where(x => x.Value.PerChange < 0)
                        .OrderBy(x => x.Value.PerChange)
                        .ToDictionary(x => x.Key, x => x.Value);
                }
                else if (data == TouchlineStrings.BlockDeal())
                {
                    sortedMovers = MasterSharedMemory.objMktMoverDict
                        .OrderBy(x => x.Value.ScripId)
                        .ToDictionary(x => x.Key, x => x.Value);
                }

                // TLMutex is held while TouchLineList, the rows and the subscriptions are rebuilt;
                // it is released only at the end of this block.
                MainWindowVM.TLMutex.WaitOne();
                TouchLineList.Clear();
                // On the first load the rows are cleared and added in rank order, stopping after
                // 1500 because the check follows the increment.
                if (MktMoverFirstTime)
                {
                    index = 0;
                    // The grid's collection is changed only through uiContext.Send, which runs
                    // each change on the UI context and waits for it.
                    uiContext.Send(_ => touchlineRows.Clear(), null);
                    foreach (var mover in sortedMovers)
                    {
                        MarketWatchModel model = new MarketWatchModel();
                        model.Scriptcode0 = (int)mover.Key;
                        model.ScriptId0 = GetMoverScripId(mover.Key, mover.Value.ScripGroup);
                        if (mover.Value.ScripGroup == TouchlineStrings.CommodityGroup())
                            model.AssetL = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[mover.Key].AssetSymbol.ToString();
                        model.Index = index++;
                        uiContext.Send(_ => touchlineRows.Add(model), null);
                        model.IsVisible = true;
                        if (index >= 1500)
                            break;
                    }
                    MktMoverFirstTime = false;
                }
                else
                {
                    // Later loads reconcile the rows in place instead of clearing them. With rows
                    // [A,B,C] and ranking [A,C,D], A matches and is kept. At index 1 B is removed,
                    // the old C is removed and a new C is inserted, giving [A,C]. D is then
                    // inserted at index 2, giving [A,C,D].
                    index = 0;
                    foreach (var mover in sortedMovers)
                    {
                        if (index >= 1500)
                            break;
                        // A row already holding the right scrip at this position is left as it is.
                        if (index < touchlineRows.Count && touchlineRows[index].Scriptcode0 == mover.Key)
                        {
                            index++;
                            continue;
                        }

                        if (touchlineRows.Count > index)
                            uiContext.Send(_ => touchlineRows.RemoveAt(index), null);
                        // The scrip may already sit further down, so that copy is removed to keep
                        // each scrip in only one row.
                        int existingIndex = touchlineRows.IndexOf(touchlineRows.FirstOrDefault(x => x.Scriptcode0 == mover.Key));
                        if (existingIndex > -1)
                            uiContext.Send(_ => touchlineRows.RemoveAt(existingIndex), null);

                        MarketWatchModel model = new MarketWatchModel();
                        model.Scriptcode0 = (int)mover.Key;
                        model.ScriptId0 = GetMoverScripId(mover.Key, mover.Value.ScripGroup);
                        model.Index = index;
                        // Loads the scrip's latest data from memory and stamps the display id on
                        // it before the row is refreshed.
                        BroadcastReceiver.ScripDetails scripDetails = MainWindowVM.UpdateScripDataFromMemory(model.Scriptcode0);
                        if (scripDetails != null)
                            scripDetails.ScripID = model.ScriptId0;
                        uiContext.Send(_ => touchlineRows.Insert(index, model), null);
                        // The new row is filled straight away when its index lies inside
                        // ObjTouchlineDataCollection and scrip data was found.
                        if (index > -1 && index < ObjTouchlineDataCollection.Count)
                        {
                            if (scripDetails != null)
                                UpdateTouchlineRow(index, scripDetails, 1);
                        }
                        model.IsVisible = true;
                        index++;
                    }

                    // Rows beyond the ranked count are dropped from the bottom up, so removals
                    // never shift the indexes still to be removed.
                    if (touchlineRows.Count > sortedMovers.Count)
                    {
                        for (int row = touchlineRows.Count - 1; row >= sortedMovers.Count; row--)
                            uiContext.Send(_ => touchlineRows.RemoveAt(row), null);
                    }

                    // The title is rebuilt only on the reconcile path and shows the current tab
                    // and the row count.
                    TitleTouchLine = string.Concat(
                        TouchlineStrings.TitlePrefix(),
                        CurrentTabSlected,
                        TouchlineStrings.TitleSeparator(),
                        ObjTouchlineDataCollection.Count.ToString(),
                        TouchlineStrings.TitleSuffix());
                }

                // The bound is inclusive, so visibleRowCount + 1 rows starting at firstVisibleRow
                // are considered. Rows past the end, scrip codes of zero or less, and scrips
                // already in TouchLineList are skipped.
                for (int row = firstVisibleRow; row <= firstVisibleRow + visibleRowCount; row++)
                {
                    if (row >= touchlineRows.Count)
                        continue;
                    TlineListData lineData = new TlineListData();
                    lineData.ScripCode0 = ObjTouchlineDataCollection[row].Scriptcode0;
                    if (lineData.ScripCode0 <= 0)
                        continue;
                    lineData.index0 = row;
                    if (TouchLineList.Any(x => x.ScripCode0 == lineData.ScripCode0))
                        continue;
                    TouchLineList.AddLast(lineData);
                    // A visible scrip that is not yet subscribed is added with update flag 1;
                    // TryAdd leaves an existing entry unchanged.
                    if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(lineData.ScripCode0))
                    {
                        SubscribeList.SubscribeScrip subscribeScrip = new SubscribeList.SubscribeScrip();
                        subscribeScrip.ScripCode_l = lineData.ScripCode0;
                        subscribeScrip.UpdateFlag_s = 1;
                        SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(lineData.ScripCode0, subscribeScrip);
                    }
                }
                MainWindowVM.TLMutex.ReleaseMutex();
            }
            // The timer is re-enabled on every path, including when no movers were found.
            MktMoverTimer.IsEnabled = true;
        }

        /// <summary>
        /// Creates a mover from the broadcast details of scripCode and adds it to the shared
        /// dictionary. The caller passes keys taken from objScripDetailsConDict itself.
        /// </summary>
        private static void AddMktMover(int scripCode, string scripId, string scripGroup)
        {
            var details = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[scripCode];
            MktMoverBase mover = new MktMoverBase();
            mover.ScripCode = scripCode;
            mover.ScripId = scripId;
            mover.ScripGroup = scripGroup;
            mover.PrevClosePrice = details.PrevClosePrice_l;
            // A previous close of zero sets the percent change to 0, so there is no division by
            // zero. Otherwise the change is rounded to two decimals; a previous close of 200 and a
            // rate of 210 gives (10 × 100) / 200 = 5.00.
            if (mover.PrevClosePrice == 0)
                mover.PerChange = 0d;
            else if (mover.PrevClosePrice > 0 && mover.LastTradeRate > 0)
                mover.PerChange = Math.Round((mover.LastTradeRate - mover.PrevClosePrice) * 100d / mover.PrevClosePrice, 2);
            else if (mover.PrevClosePrice > 0 && mover.IndicativeEqPrice > 0)
                mover.PerChange = Math.Round((mover.IndicativeEqPrice - mover.PrevClosePrice) * 100d / mover.PrevClosePrice, 2);
            else
                mover.PerChange = 0d;
            // TradedValue is scaled by the unit character: a crore unit multiplies it by
            // 10,000,000 and a lakh unit by 100,000.
            mover.TradedVolume = details.TradedVolume_l;
            mover.Unit = details.Unit_c.ToString();
            if (mover.Unit == TouchlineStrings.UnitCrore())
                mover.TradedValue = mover.TradedValue * 10000000L;
            else if (mover.Unit == TouchlineStrings.UnitLakh())
                mover.TradedValue = mover.TradedValue * 100000L;
            // For a duplicate scrip code, the first mover added is kept.
            if (!MasterSharedMemory.objMktMoverDict.ContainsKey(mover.ScripCode))
                MasterSharedMemory.objMktMoverDict.Add(mover.ScripCode, mover);
        }

        /// <summary>
        /// Reads the display id from the master that matches the mover's group; any group not
        /// listed falls through to the text master. The scrip code is expected to be present in the
        /// chosen master, and for commodity the scrip description is used instead of an id.
        /// </summary>
        private static string GetMoverScripId(long scripCode, string scripGroup)
        {
            if (scripGroup == TouchlineStrings.DerivativeGroup())
                return MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].ScripId;
            if (scripGroup == TouchlineStrings.CurrencyGroup())
                return MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripCode].ScripId;
            if (scripGroup == TouchlineStrings.CommodityGroup())
                return MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].ScripDesc.ToString();
            if (scripGroup == TouchlineStrings.EgrGroup())
                return MasterSharedMemory.objEGRMasterDictBaseZALVITRO[scripCode].ScripId;
            return MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].ScripId;
        }
    }
}
