/*
 * Saves application state when the program closes, then ends the process; it also builds touchline
 * scrip records from broadcast data. OnCloseApplicationActivity checks which WPF windows are open
 * and saves the settings and data that belong to each of them. It then closes the shared file
 * writers and finally kills the helper process and the current process. SaveFieldsInINI,
 * SaveIndexDetailsOnCloseButton, AppendingIndexIds and BulletinPointUpdate are steps of that close
 * sequence. The two UpdateScripDataFromMemory overloads copy a broadcast record, passed in or
 * looked up by scrip code in BroadcastMasterMemory.objScripDetailsConDict, into a new
 * ScripDetails. MenuSaudasClick only raises a flag. Most state used here is static and shared:
 * MainWindowVM.parser, the MemoryManager collections and the writer fields.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.View.Touchline;
using BroadcastHelper;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel.Alerts;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Alerts;
using CommonFrontEnd.View.Auction;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.ViewModel.Touchline;
using BroadcastMaster;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Trade;
using iTextSharp.text;
using iTextSharp.text.pdf;
using RecordSplitter;
using System;
using System.Collections.Generic;
using Microsoft.Win32;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Security;
using System.Speech.Synthesis;
using System.Timers;
using System.Windows;
using SocketConnection;
using System.Threading;
using KeyMaps;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;

using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.ViewModel
{
    // The market watch window (the namespace MarketWatch has the same name).
    using MarketWatch = CommonFrontEnd.View.Touchline.MarketWatch;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        #region // Code For Boltplus Closed Application

        /// <summary>
        /// Runs the whole close sequence; the order matters because the last step kills the
        /// process. Exceptions thrown before the inner try further down reach the outer catch,
        /// which logs them and returns, so the later saves and the process kill do not run on that
        /// path.
        /// </summary>
        public static void OnCloseApplicationActivity()
        {
            try
            {
                // The market watch view is hosted as the Content of a window rather than being a
                // Window itself, so each window's Content is searched; the alias inside the
                // namespace makes MarketWatch the view class.
                MarketWatch _MarketwatchWindow = Application.Current.Windows.OfType<Window>().Select(w => w.Content).OfType<MarketWatch>().FirstOrDefault();
                if (_MarketwatchWindow != null)
                {
                    // The prompt appears only when the current watch was loaded from a watch file
                    // and has unsaved changes; either answer clears isWatchChanged.
                    if (MarketWatchVM.FileType == Constants.WatchFileType &&
                       MarketWatchVM.isWatchChanged)
                    {
                        if (MessageBox.Show("Do you want to save Market Watch changes?",
                           "TALRELIA TerminalPlus",
                           MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                        {
                            MarketWatchVM.isWatchChanged = false;
                        }
                        else
                            MarketWatchVM.isWatchChanged = false;

                    }
                }

                // The alert settings and alert history are saved only when their windows are open;
                // a closed window leaves its stored data as it was.
                AlertCatcherSetting _AlertCatcherSettingWindow = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault();
                if (_AlertCatcherSettingWindow != null)
                {
                    AlertCatcherSettingVM.Save_CustomScripAlert_Method(true);
                }
                AlertCatcher _AlertCatcherWindow = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
                if (_AlertCatcherWindow != null)
                {
                    AlertCatcherVM.AlertHistorySave_MainwindowClose();
                }

                // Stores the touchline hide/show selection so it can be restored at the next
                // start.
                MainWindowVM.parser.AddSetting(Constants.Settings, Constants.TouchlineHideshowSettingLogoutFlagStatus, MainWindowVM.GetInstance.Hideshowselection);
                MainWindowVM.parser.SaveSettings();

                // Both sides are upper-cased, so a role of "admin", "Admin" or "ADMIN" all match
                // the Admin enum name.
                if (MainWindowVM.GetInstance.Role.ToUpper() == Enumerations.Role.Admin.ToString().ToUpper())
                {
                    Saudas_Admin getSaudasWindow2 = System.Windows.Application.Current.Windows.OfType<Saudas_Admin>().FirstOrDefault();
                    if (getSaudasWindow2 != null)
                    {
                        if (getSaudasWindow2.IsVisible)
                            MainWindowVM.GetInstance.UpdateTimeinAd2TRflag = AdminTradeViewVM.UpdateTimeinAd2TRchkbox.ToString();
                    }
                    // Unlike the auction flag below, this flag is saved for every admin, whether
                    // or not the trades window exists.
                    MainWindowVM.parser.AddSetting(Constants.AD2TR, Constants.UpdateTimeinAd2TR, MainWindowVM.GetInstance.UpdateTimeinAd2TRflag);
                    MainWindowVM.parser.SaveSettings();

                    // The auction trade flag is saved only when the auction trade window exists,
                    // and it is refreshed from the checkbox only while that window is visible.
                    AuctionTrade getAucaudasWindow2 = System.Windows.Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
                    if (getAucaudasWindow2 != null)
                    {
                        if (getAucaudasWindow2.IsVisible)
                        {
                            MainWindowVM.GetInstance.UpdateAuctionTradeinAd2TRflag = Auction.AuctionTradeVM.UpdateAuctionTradeinAd2TRchkbox.ToString();
                        }

                        MainWindowVM.parser.AddSetting(Constants.AD2TR, Constants.UpdateAuctionTradeinAd2TR, MainWindowVM.GetInstance.UpdateAuctionTradeinAd2TRflag);
                        MainWindowVM.parser.SaveSettings();
                    }
                }

                #region // Save Sensex graph data Code.

                // Writes the Sensex graph points to a file only while the graph window is open, so
                // the graph can be reloaded later.
                SensexGraphView _SensexGraphView = Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault();
                if (_SensexGraphView != null)
                {
                    StreamWriter SaveScreen = null;
                    string _savePath = _saveSensexGraphPath + Constants.FilePathToSaveSensexGraphData;
                    // Any old file is deleted and a new one is created, so the file holds only
                    // this session's points; an empty or null list leaves an empty file.
                    if (File.Exists(_savePath))
                    {
                        File.Delete(_savePath);
                    }
                    try
                    {
                        using (SaveScreen = File.CreateText(_savePath))
                        {
                            if (SensexGraphViewModel.GetInstance._broadcastList != null
                                && SensexGraphViewModel.GetInstance._broadcastList.Any())
                            {
                                ObservableCollection<SensexViewModel> tempsave = new ObservableCollection<SensexViewModel>();

                                tempsave = SensexGraphViewModel.GetInstance._broadcastList;

                                // The first line is today's date as MM-dd-yyyy, for example
                                // 03-07-2024; every later line is one point.
                                SaveScreen.WriteLine(MainWindowVM.GetInstance.TodaysDateTime.ToString("MM-dd-yyyy"));
                                var lastHour = 0;
                                var lastMinute = 0;
                                foreach (var list in tempsave)
                                {
                                    // Only the first record of each hour:minute pair is written.
                                    // Records at 9:15, 9:15 and 9:16 give two lines, for 9:15 and
                                    // 9:16. Because the trackers start at 0, a first record
                                    // stamped 00:00 is not written.
                                    if (list.broadcastHour != lastHour || list.broadcastMinute != lastMinute)
                                    {
                                        lastHour = list.broadcastHour;
                                        lastMinute = list.broadcastMinute;
                                        // Ten fields joined by '#', in this fixed order; whatever
                                        // reads the file back must split them in the same order.
                                        SaveScreen.WriteLine(string.Format("{0}#{1}#{2}#{3}#{4}#{5}#{6}#{7}#{8}#{9}", list.broadcast
                                            , list.broadcastCounter, list.isShrink, list.broadcastHour,
                                            list.broadcastMinute, list.broadcastSessionIdentifier,
                                            list.previousCloseSensex, list.currentBroadcast,
                                            list.broadcastIndexCode, list.isDummy));
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failure while writing the graph file is logged and the close sequence
                        // carries on.
                        ExceptionUtility.LogError(ex);
                    }
                    finally
                    {
                        SaveScreen?.Close();
                    }
                }

                #endregion
                // The client-wise net position file is always written. If the collection was never
                // built, it is first filled from every value in ClientNetPosConDict; an empty
                // dictionary still produces an empty collection that is passed on.
                if (NetPositionClientWiseVM.NetPositionCWDataCollectionDemo == null)
                {
                    NetPositionClientWiseVM.NetPositionCWDataCollectionDemo = new ObservableCollection<ClientWisePositionModel>();
                    if (SharedMemories.MemoryManager.ClientNetPosConDict.Count > 0)
                    {
                        foreach (var clientPosition in SharedMemories.MemoryManager.ClientNetPosConDict)
                            NetPositionClientWiseVM.NetPositionCWDataCollectionDemo.Add(clientPosition.Value);
                    }
                    NetPositionClientWiseVM.NetPositionAutoFile(NetPositionClientWiseVM.NetPositionCWDataCollectionDemo);
                }
                else
                {
                    NetPositionClientWiseVM.NetPositionAutoFile(NetPositionClientWiseVM.NetPositionCWDataCollectionDemo);
                }


                #region  // Save Hourly Statistics window Code.
                // The selected hourly statistics time value is saved only while that window is
                // open.
                HourlyStatistics _HourlyStatistics = Application.Current.Windows.OfType<HourlyStatistics>().FirstOrDefault();
                if (_HourlyStatistics != null)
                {
                    MainWindowVM.parser.AddSetting(Constants.HourlyStatistics, Constants.TimevalueChecked, Convert.ToString(HourlyStatisticsVM.Timevalue));
                    MainWindowVM.parser.SaveSettings();
                }

                #endregion

                #region // Close AD2TR log Code.

                // Admin close steps run only for a logged-in admin. The TWS flag is saved only if
                // the AD2TR format window is open, and the binary file is generated only after
                // isTEClicked was set, but admin trades are always written to binary.
                if (MainWindowVM.GetInstance.IsLoggedIN && MainWindowVM.GetInstance.Role.ToUpper() == Enumerations.Role.Admin.ToString().ToUpper())
                {
                    AD2TRFormat _AD2TRFormat = Application.Current.Windows.OfType<AD2TRFormat>().FirstOrDefault();
                    if (_AD2TRFormat != null)
                    {
                        MainWindowVM.parser.AddSetting(Constants.AD2TR, Constants.TwsFlag, GlobalDetails.TWSFlag.ToString());
                        MainWindowVM.parser.SaveSettings();
                    }


                    if (isTEClicked)
                    {
                        MasterSharedMemory.GenerateBinaryFile();
                    }
                    MasterSharedMemory.WriteAdminTradesInBinary();
                }


                #endregion

                // This try has its own catch that logs and continues, so a failure while closing
                // files still lets the finally block save window state and end the process.
                try
                {
                    // A WriteTWSFlag of 0 is stored as "N" and any other value as "Y". This
                    // setting is saved to TwsINIPath rather than to the parser's default file.
                    MainWindowVM.parser.AddSetting(Constants.Payload, Constants.WriteTWSFlag, SharedMemories.MemoryManager.WriteTWSFlag == 0 ? "N" : "Y");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());

                    #region Update End Bulletin Point in Sourcefile
                    BulletinPointUpdate();
                    #endregion

                    #region Save Indices SaveData in MarketWatchDefault File
                    // SaveIndexDetailsOnCloseButton rethrows its errors. A failure there jumps to
                    // the catch below, and every writer after this point is left open.
                    if (MainWindowVM.GetInstance.IsLoggedIN)
                    {
                        SaveIndexDetailsOnCloseButton();
                    }
                    #endregion

                    // Each shared writer is closed and then set to null, so other code that checks
                    // for null sees it as closed and not as a usable writer.
                    if (MainWindowVM.ClosePriceWriter != null)
                    {
                        MainWindowVM.ClosePriceWriter.Close();
                        MainWindowVM.ClosePriceWriter = null;
                    }

                    // The block deal trade file is written before BlockDealTradeWriter is closed
                    // and cleared on the next lines.
                    WriteBlockDealTradeFile();
                    if (MainWindowVM.BlockDealTradeWriter != null)
                    {
                        MainWindowVM.BlockDealTradeWriter.Close();
                        MainWindowVM.BlockDealTradeWriter = null;
                    }

                    if (allTradeFileWriter != null)
                    {
                        allTradeFileWriter.Close();
                        allTradeFileWriter = null;
                    }
                    if (tradeDateFileWriter != null)
                    {
                        tradeDateFileWriter.Close();
                        tradeDateFileWriter = null;
                    }
                    if (marketMessageFileWriter != null)
                    {
                        marketMessageFileWriter.Close();
                        marketMessageFileWriter = null;
                    }
                    if (orderEventFileWriter != null)
                    {
                        orderEventFileWriter.Close();
                        orderEventFileWriter = null;
                    }
                    // Ends the help viewer process if one was started, so it does not stay open
                    // after the application exits.
                    if (HelpFileCHMProcess != null)
                    {
                        HelpFileCHMProcess.Kill();
                    }
                    BoltProLauncherFileReplace();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
                finally
                {
                    // The admin trade writer is closed before its file stream, which keeps the
                    // same order on every exit path through this block.
                    if (AdminTradeViewVM.sw1 != null)
                        AdminTradeViewVM.sw1.Close();
                    if (AdminTradeViewVM.fs1 != null)
                        AdminTradeViewVM.fs1.Close();

                    // The market watch window is looked up again and its layout and selected watch
                    // are saved to the ini only if it is still open.
                    MarketWatch _MarketwatchWindowOnClose = Application.Current.Windows.OfType<Window>().Select(w => w.Content).OfType<MarketWatch>().FirstOrDefault();
                    if (_MarketwatchWindowOnClose != null)
                    {
                        MarketWatchVM.SaveMarketWatchinINI();
                        MarketWatchVM.SaveSelectedMarketWatch();
                    }
                    // Window positions, sizes and the extra order fields must be saved here,
                    // before the kills below end the process.
                    GetInstance.WindowLocationSizeSave();
                    Thread.Sleep(50);

                    #region Close All Processses
                    GetInstance.SaveFieldsInINI();

                    // Kill ends the process at once, so every save above must finish before this
                    // line. Nothing after it runs, including the outer catch. The helper process
                    // found by TALRELIAName is ended before the current process so it does not outlive
                    // it.
                    process = System.Diagnostics.Process.GetProcessesByName(TALRELIAName).FirstOrDefault();
                    if (process != null) process.Kill();
                    Process.GetCurrentProcess().Kill();


                    process = System.Diagnostics.Process.GetProcessesByName(MainWindowVM.ExeProcessName).FirstOrDefault();
                    if (process != null) process.Kill();
                    Process.GetCurrentProcess().Kill();

                    #endregion
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }


        /// <summary>
        /// Save extra fields in ini.
        /// </summary>
        public void SaveFieldsInINI()
        {
            // Writes through parserOS, not parser, and saves once at the end. The "5L" checkbox
            // states of the order-entry, auction offer, market picture, pending and FOE windows
            // and the iceberg strategy parameters are stored so they can be restored at the next
            // start.
            parserOS.AddSetting(Constants.UtilityDefault5L, Constants.Default5LChecked, UtilityOrderDetails.GETInstance.Default5LChecked.ToString());
            parserOS.AddSetting(Constants.UtilityDefault5L_AuctionOfferWindow, Constants.Default5LChecked_AuctionOfferWindow, UtilityAuctionDetails.GetInstance.Default5LChecked_AuctionOfferWindow.ToString());
            parserOS.AddSetting(Constants.UtilityDefault5L, Constants.Default5LChecked_marketpicture, UtilityOrderDetails.GETInstance.Default5LChecked_marketpicture.ToString());
            parserOS.AddSetting(Constants.UtilityDefault5L, Constants.Default5LChecked_PendingWindow, UtilityOrderDetails.GETInstance.Default5LChecked_PendingWindow.ToString());
            // The same key Default5LChecked is reused here under the FOE section, so it does not
            // overwrite the order-entry value stored under UtilityDefault5L.
            parserOS.AddSetting(Constants.UtilityDefault5L_FOE, Constants.Default5LChecked, UtilityOrderDetails.GETInstance.Default5LChecked_FOE.ToString());
            parserOS.AddSetting(Constants.IcebergStrategySelectedIndex, Constants.IcebergMaxValue, UtilityOrderDetails.GetInstance.MaxValue.ToString());
            parserOS.AddSetting(Constants.IcebergStrategySelectedIndex, Constants.IcebergDisclosedQuantityPercentage, UtilityOrderDetails.GetInstance.DisclosedQuantityPercentage.ToString());
            parserOS.AddSetting(Constants.IcebergStrategySelectedIndex, Constants.IcebergSelectedRetaintionType, UtilityOrderDetails.GetInstance.SelectedRetaintionType.ToString());
            parserOS.AddSetting(Constants.IcebergStrategySelectedIndex, Constants.IcebergSelectedInputParameter, UtilityOrderDetails.GetInstance.SelectedInputParameter.ToString());
            parserOS.SaveSettings();
        }
        
        /// <summary>
        /// Helper method to save the all indices window settings in ini.
        /// </summary>
        private static void SaveIndexDetailsOnCloseButton()
        {
            // Saves only when the all-indices window object exists. The count and the ID string
            // are written together so that they describe the same collection.
            try
            {
                if (AllIndicesVM.mWindow != null)
                {
                    parserAllIndices.AddSetting(Constants.AllIndices, Constants.MinIndexCollection, Convert.ToString(AllIndicesVM.ObjMinIndicesCollection.Count));
                    parserAllIndices.AddSetting(Constants.AllIndices, Constants.Indexids, AppendingIndexIds());
                    parserAllIndices.AddSetting(Constants.AllIndicesGridLines, Constants.GridLinesVisible, AllIndicesVM.GetInstance.GridLinesVisibility);
                   
                    parserAllIndices.SaveSettings(AllIndicesINIPath.ToString());
                }
            }
            catch (Exception ex)
            {
                // The error is logged and rethrown, so the caller's catch decides what happens
                // next. In the close sequence that skips the writer closing that follows.
                ExceptionUtility.LogError(ex);
                throw;
            }
        }

        /// <summary>
        /// Concatenates each index ID with IndiceIDPrefix in front of it, in collection order, with
        /// no other separator. IDs 12 and 47 give prefix+"12"+prefix+"47"; an empty collection
        /// gives an empty string.
        /// </summary>
        private static string AppendingIndexIds()
        {
            string output = string.Empty;

            try
            {
                for (int i = 0; i < AllIndicesVM.ObjMinIndicesCollection.Count; i++)
                {
                    output += Constants.IndiceIDPrefix + AllIndicesVM.ObjMinIndicesCollection[i].IndexId;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                throw;
            }

            return output;
        }

        /// <summary>
        /// Replaces the first line in MemoryManager.lines that contains the bulletin point marker
        /// with the bulletin content prefix plus NextBulletinPoint. This stores where the next
        /// bulletin point should start.
        /// </summary>
        private static void BulletinPointUpdate()
        {
            if (SharedMemories.MemoryManager.lines != null && SharedMemories.MemoryManager.lines.Count > 0)
            {
                for (int i = 0; i < SharedMemories.MemoryManager.lines.Count; i++)
                {
                    if (SharedMemories.MemoryManager.lines[i].Contains(Constants.BulletinPointMsg))
                    {
                        SharedMemories.MemoryManager.lines[i] = Constants.BPF_BulletinContent + GetInstance.NextBulletinPoint;

                        // The message file is rewritten only if it already exists in the current
                        // directory, but the in-memory line has been replaced either way.
                        if (File.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Constants.MessageFile))))
                        {
                            File.WriteAllLines(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Constants.MessageFile)), SharedMemories.MemoryManager.lines);
                        }
                        // Only the first matching line is changed; if no line matches, nothing is
                        // written.
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Update Touch line value from the broadcast scrip data.
        /// </summary>
        /// <param name="Br"></param>
        public static ScripDetails UpdateScripDataFromMemory(BroadcastReceiver.ScripDetails Br)
        {
            // A null input returns an empty ScripDetails instead of null, unlike the scrip-code
            // overload, which returns null for an unknown code.
            ScripDetails objScrip = new ScripDetails();
            if (Br == null)
                return objScrip;

            objScrip.ScriptCode_ZalvitroToken_NseToken = Br.ScripCode_l;
            objScrip.Segment_Market = Br.Segment.ToString();
            objScrip.lastTradeRateL = Br.LastTradeRate_l;
            objScrip.openRateL = Br.OpenRate_l;
            objScrip.closeRateL = Br.CloseRate_l;
            objScrip.highRateL = Br.HighRate_l;
            objScrip.lowRateL = Br.LowRate_l;
            objScrip.totBuyQtyL = Br.TotBuyQty_l;
            objScrip.totSellQtyL = Br.TotSellQty_l;
            objScrip.wtAvgRateL = Br.WtAvgRate_l;
            objScrip.PrevcloseRateL = Br.PrevClosePrice_l;
            objScrip.lastTradeQtyL = Br.LastTradeQty_l;
            objScrip.lastTradeRateL = Br.LastTradeRate_l;
            objScrip.TrdVolume = Br.TradedVolume_l;
            objScrip.TrdValue = Br.TradedValue_l;
            objScrip.LowerCtLmt = Br.LowerCktLmt_l;
            objScrip.UprCtLmt = Br.UpperCktLmt_l;
            objScrip.NoOfTrades = Br.NoOfTrades_l;
            objScrip.IndicateEqPrice = Br.IndicativeEqPrice_l;
            objScrip.IndicateEqQty = Br.IndicativeEqQuantity_l;
            objScrip.MarketType = Br.MarketType_s;
            objScrip.SessionNo = Br.SessionNo_s;
            objScrip.BRP = Br.BRP;
            objScrip.listBestFive = new List<BestFive>();
            // Copies up to five best buy/sell levels. When Det is not null, it must hold at least
            // five entries, because Det[i] is indexed before its count is checked.
            for (int i = 0; i < 5; i++)
            {
                BestFive BestFiveobj = new BestFive();
                // Null levels are skipped rather than added as blanks, so listBestFive can hold
                // fewer than five items. If Det[1] is null, level 3 ends up at index 1.
                if (Br.Det != null && Br.Det[i] != null && Br.Det.Count() > 0)
                {
                    BestFiveobj.BuyRateL = Br.Det[i].BuyRate_l;
                    BestFiveobj.BuyQtyL = Br.Det[i].BuyQty_l;
                    BestFiveobj.NoOfBidBuyL = Br.Det[i].NoOfBidBuy_l;
                    BestFiveobj.FillerBuyL = Br.Det[i].FillerBuy_l;
                    BestFiveobj.SellRateL = Br.Det[i].SellRate_l;
                    BestFiveobj.SellQtyL = Br.Det[i].SellQty_l;
                    BestFiveobj.NoOfBidSellL = Br.Det[i].NoOfBidSell_l;
                    BestFiveobj.FillerSellL = Br.Det[i].FillerSell_l;
                    objScrip.listBestFive.Add(BestFiveobj);
                }
            }
            // The top level, Det[0], is also copied to the flat buy/sell fields that the touchline
            // shows directly.
            if (Br.Det != null && Br.Det[0] != null)
            {
                objScrip.BuyRateL = Br.Det[0].BuyRate_l;
                objScrip.BuyQtyL = Br.Det[0].BuyQty_l;
                objScrip.NoOfBidBuyL = Br.Det[0].NoOfBidBuy_l;
                objScrip.FillerBuyL = Br.Det[0].FillerBuy_l;
                objScrip.SellRateL = Br.Det[0].SellRate_l;
                objScrip.SellQtyL = Br.Det[0].SellQty_l;
                objScrip.NoOfBidSellL = Br.Det[0].NoOfBidSell_l;
                objScrip.FillerSellL = Br.Det[0].FillerSell_l;
            }

            // Each part is zero-padded to two digits, so hour 9, minute 5 and second 7 give
            // "09:05:07".
            objScrip.LastTradeTime = string.Format("{0}:{1}:{2}", Br.LTP_HH_s.ToString("D2"), Br.LTP_MM_s.ToString("D2"), Br.LTP_SS_s.ToString("D2"));

            objScrip.Unit_c = Br.Unit_c;
            objScrip.BlockDeal_c = Br.BlockDeal_c;
            // A BlockDeal_c of '2' registers the scrip code through UpdateBlockDealScrip, so every
            // touchline refresh of such a scrip does this.
            if (objScrip.BlockDeal_c == '2')
                CommonFunctions.UpdateBlockDealScrip(Br.ScripCode_l);
            return objScrip;
        }

        /// <summary>
        /// Update Touch line value from the broadcast memory.
        /// </summary>
        /// <param name="ScripCode"></param>
        public static ScripDetails UpdateScripDataFromMemory(int ScripCode)
        {
            // Returns null when the scrip code is not in the broadcast dictionary. Each field is
            // read with a fresh dictionary lookup on the same key.
            if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(ScripCode))
            {
                ScripDetails objScrip = new ScripDetails();
                objScrip.ScriptCode_ZalvitroToken_NseToken = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].ScripCode_l;
                objScrip.Segment_Market = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Segment.ToString();
                objScrip.lastTradeRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LastTradeRate_l;
                objScrip.openRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].OpenRate_l;
                objScrip.closeRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].CloseRate_l;
                objScrip.highRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].HighRate_l;
                objScrip.lowRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LowRate_l;
                objScrip.totBuyQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].TotBuyQty_l;
                objScrip.totSellQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].TotSellQty_l;
                objScrip.wtAvgRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].WtAvgRate_l;
                objScrip.PrevcloseRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].PrevClosePrice_l;
                objScrip.lastTradeQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LastTradeQty_l;
                objScrip.lastTradeRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LastTradeRate_l;
                objScrip.TrdVolume = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].TradedVolume_l;
                objScrip.TrdValue = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].TradedValue_l;
                objScrip.LowerCtLmt = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LowerCktLmt_l;
                objScrip.UprCtLmt = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].UpperCktLmt_l;
                objScrip.NoOfTrades = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].NoOfTrades_l;
                objScrip.IndicateEqPrice = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].IndicativeEqPrice_l;
                objScrip.IndicateEqQty = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].IndicativeEqQuantity_l;
                objScrip.MarketType = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].MarketType_s;
                objScrip.SessionNo = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].SessionNo_s;
                objScrip.BRP = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].BRP;
                objScrip.listBestFive = new List<BestFive>();
                // Here Det itself is not null-checked, so a stored record must have a Det array
                // with at least five entries. As in the other overload, null levels are skipped
                // and the remaining levels move up.
                for (int i = 0; i < 5; i++)
                {
                    BestFive BestFiveobj = new BestFive();
                    if (BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i] != null)
                    {
                        BestFiveobj.BuyRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].BuyRate_l;
                        BestFiveobj.BuyQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].BuyQty_l;
                        BestFiveobj.NoOfBidBuyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].NoOfBidBuy_l;
                        BestFiveobj.FillerBuyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].FillerBuy_l;
                        BestFiveobj.SellRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].SellRate_l;
                        BestFiveobj.SellQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].SellQty_l;
                        BestFiveobj.NoOfBidSellL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].NoOfBidSell_l;
                        BestFiveobj.FillerSellL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[i].FillerSell_l;
                        objScrip.listBestFive.Add(BestFiveobj);
                    }
                }
                if (BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0] != null)
                {
                    objScrip.BuyRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].BuyRate_l;
                    objScrip.BuyQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].BuyQty_l;
                    objScrip.NoOfBidBuyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].NoOfBidBuy_l;
                    objScrip.FillerBuyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].FillerBuy_l;
                    objScrip.SellRateL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].SellRate_l;
                    objScrip.SellQtyL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].SellQty_l;
                    objScrip.NoOfBidSellL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].NoOfBidSell_l;
                    objScrip.FillerSellL = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Det[0].FillerSell_l;
                }

                objScrip.LastTradeTime = string.Format("{0}:{1}:{2}", BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LTP_HH_s.ToString("D2")
                    , BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LTP_MM_s.ToString("D2"), BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LTP_SS_s.ToString("D2"));

                objScrip.Unit_c = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].Unit_c;
                objScrip.BlockDeal_c = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].BlockDeal_c;

                // The change, lifetime range, LPP range and VolAsk fields are copied only by this
                // overload; a ScripDetails built from a passed-in record leaves them at their
                // defaults.
                objScrip.ChangeVal = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].ChangeValue;
                objScrip.ChangePercentage = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].ChangePercentage;

                objScrip.lifetimeLow = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].lifetimeLow;
                objScrip.lifetimeHigh = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].lifetimeHigh;
                objScrip.LowerLPPRange = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].LowerLPPRange;
                objScrip.UpperLPPRange = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].UpperLPPRange;
                objScrip.VolAsk = BroadcastMasterMemory.objScripDetailsConDict[ScripCode].VolAsk;

                // Block deal scrips, marked '2', are registered exactly as in the other overload.
                if (objScrip.BlockDeal_c == '2')
                    CommonFunctions.UpdateBlockDealScrip(ScripCode);
                return objScrip;
            }
            return null;
        }

        /// <summary>
        /// This wiill call from anywhere to open a new Saudas window when user click on Menu Saudas.
        /// </summary>
        public static void MenuSaudasClick(HotKey _hotKey)
        {

            // Both role branches do the same thing: the flag is set only when the user is logged
            // in and socket 3 is connected. The method opens no window itself.
            if (MainWindowVM.GetInstance.IsLoggedIN)
            {
                // Role is null-checked here, so a missing role falls into the non-admin branch
                // instead of throwing.
                if (MainWindowVM.GetInstance.Role?.ToLower() == "admin")
                {

                    if (MainWindowVM.GetInstance.IsLoggedIN)
                    {
                        if (SharedMemories.MemoryManager.isSocket3Connected)
                        {
                            UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow = true;
                        }
                    }

                }
                else
                {
                    if (MainWindowVM.GetInstance.IsLoggedIN)
                    {
                        if (SharedMemories.MemoryManager.isSocket3Connected)
                        {
                            UtilityTradeDetails.GetInstance.LoadManual_SaudasWindow = true;
                        }
                    }
                }
            }
        }
        #endregion
    }
}
