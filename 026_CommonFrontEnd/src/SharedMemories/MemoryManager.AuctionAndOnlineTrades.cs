/*
 * Opens and reuses the auction and odd-lot windows, posts an auction order request, loads
 * corporate-action records into in-memory lookups, and processes queued online trades once. Each
 * window branch of OpenAuctionScreen finds an already open window of the requested type, or
 * creates one, attaches it to the main window, positions it, shows it, and then re-registers it in
 * the shared window dictionary. CreateCorpActMemory reads corporate-action rows from the database
 * through a DataAccessLayer and fills two dictionaries: one keyed by scrip code and flag, one
 * holding order-entry text keyed by scrip code. ProcessOnlineTrade drains the online trade queue,
 * re-keys the trade dictionary, runs net-position processing, sets completion flags and refreshes
 * profit-and-loss views by role.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.CorporateAction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.Auction;
using CommonFrontEnd.Processor.Trade;
using CommonFrontEnd.View.Auction;
using AuctionPending = CommonFrontEnd.View.Auction.AuctionPending;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Auction;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using Finisar.SQLite;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using UtilityRoles = MarketWatch.Shared.SessionData;
    public static partial class MemoryManager
    {
        /// <summary>
        /// Dispatches on the screen name constant; a name that matches no branch does nothing. At
        /// most one window per type exists because each branch first looks for an open instance and
        /// only creates a new one when none is found.
        /// </summary>
        public static void OpenAuctionScreen(string screenName)
        {
            if (screenName == ConstantMessages.AuctionOfferEntry)
            {
                var existingWindow = Application.Current.Windows.OfType<AuctionOfferEntry>().FirstOrDefault();//To get auction offer window
                if (existingWindow is null)
                {
                    // The offer entry window is created or shown only when the auction master list
                    // has at least one entry.
                    if (MainWindowVM.AuctionMaster.Count > 0)
                    {
                        existingWindow = new AuctionOfferEntry();
                        existingWindow.Owner = Application.Current.MainWindow;
                        // The header is rebuilt on every open so that the shown title matches the
                        // current auction state.
                        AuctionOfferEntryVM.GetInstance.AuctionOfferEntryHeader = CommonFunctions.Prepare_Auction_Window_Headers(ConstantMessages.AuctionOfferEntry);
                        CommonFunctions.GetWindowsLocation(existingWindow);
                        existingWindow.Activate();
                        existingWindow.Show();
                    }
                }
                else
                {
                    if (MainWindowVM.AuctionMaster.Count > 0)
                    {
                        existingWindow.Owner = Application.Current.MainWindow;
                        AuctionOfferEntryVM.GetInstance.AuctionOfferEntryHeader = CommonFunctions.Prepare_Auction_Window_Headers(ConstantMessages.AuctionOfferEntry);
                        CommonFunctions.GetWindowsLocation(existingWindow);
                        existingWindow.Show();
                        existingWindow.Focus();
                    }

                }
                // Removing by name before adding keeps a single dictionary entry per window even
                // when an existing window is shown again.
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }
            else if (screenName == ConstantMessages.AuctionDetails)
            {
                var existingWindow = Application.Current.Windows.OfType<AuctionDet>().FirstOrDefault();//To get auction details window
                if (existingWindow is null)
                {
                    existingWindow = new AuctionDet();
                    existingWindow.Activate();
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                }
                else
                {
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }
            else if (screenName == ConstantMessages.AuctionTouchline)
            {
                // On the touchline branch, the page up/down key handler is attached only when the
                // window is first built, so a reused window never gets the handler a second time.
                var existingWindow = Application.Current.Windows.OfType<AuctionTouchLine>().FirstOrDefault();//To get auction touchline
                if (existingWindow is null)
                {
                    existingWindow = new AuctionTouchLine();
                    existingWindow.Activate();
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.dgAuctionTouchLine.PreviewKeyDown += new KeyEventHandler(AuctionTouchLineVM.DataGrid_PreviewPageUpDown);
                    existingWindow.Show();
                }
                else
                {
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);


            }
            else if (screenName == ConstantMessages.AuctionPending)//To get Auction Pending Window
            {
                // The alias at the top of the file binds AuctionPending to the view class in
                // CommonFrontEnd.View.Auction, which is the type searched for here.
                var existingWindow = Application.Current.Windows.OfType<AuctionPending>().FirstOrDefault();
                if (existingWindow is null)
                {
                    existingWindow = new AuctionPending();
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Activate();
                    existingWindow.Show();
                    if (existingWindow != null)
                        if (firsttime == true)
                        {

                            // Key events and column profiling are wired only while the shared
                            // firsttime flag is true and the flag is then cleared, so the
                            // LoadColumnProfiling event gets one subscription per run and not one
                            // per window opened.
                            CommonFunctions.SubscribeDatagridKeyEvents(existingWindow.dgData, existingWindow.btnAmend, existingWindow.tblAmend, null, null, null);
                            AuctionPendingVM.GetInstance.SetColumnProfiling();

                            AuctionPendingVM.LoadColumnProfiling += AuctionPendingVM.GetInstance.SetColumnProfiling;
                            firsttime = false;
                        }

                }
                else
                {
                    // A window that is already open is pointed at the scrip code currently held in
                    // UtilityAuctionDetails before it comes to the front.
                    AuctionPendingVM.GetInstance.SelectedTLScripCode = UtilityAuctionDetails.AuctionScripCode;
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }

                // The pending-window title is set after either path, so a fresh window and a
                // reused one both get a current header.
                AuctionPendingVM.GetInstance.titleAuctionPending = CommonFunctions.Prepare_Auction_Window_Headers(ConstantMessages.AuctionPending);
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }
            else if (screenName == ConstantMessages.AuctionBatchOrder)
            {
                var existingWindow = Application.Current.Windows.OfType<AuctionBatch>().FirstOrDefault();
                if (existingWindow is null)
                {
                    existingWindow = new AuctionBatch();
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Activate();
                    existingWindow.Show();
                }
                else
                {
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }
                // The batch header is refreshed on both the new-window and the reused-window
                // paths.
                AuctionBatchVM.getinstance.AuctionBatchHeader = CommonFunctions.Prepare_Auction_Window_Headers(ConstantMessages.AuctionBatchOrder);
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }
            else if (screenName == ConstantMessages.AuctionTrade)
            {
                var existingWindow = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
                if (existingWindow is null)
                {
                    existingWindow = new AuctionTrade();
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Activate();
                    existingWindow.Show();
                }
                else
                {
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }
            // Odd-lot grab follows the same find-or-create, position, show and register steps as
            // the auction screens.
            if (screenName == ConstantMessages.GrabODDLot)
            {
                var existingWindow = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();
                //To get Grab odd lot window

                if (existingWindow is null)
                {
                    existingWindow = new GrabOddLotOrderEntry();
                    existingWindow.Owner = Application.Current.MainWindow;
                    existingWindow.Activate();
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                }
                else
                {
                    existingWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(existingWindow);
                    existingWindow.Show();
                    existingWindow.Focus();
                }
                CommonFunctions.RemoveFromWindowsDict(existingWindow?.Name);
                CommonFunctions.AddInWindowsDict(existingWindow);
            }

        }

        private static void PostAuctionOrder()
        {
            // Builds a request processor around a new Auction instance and runs it with the
            // argument "NA".
            AuctionOrderRequestProcessor auctionOrderRequestProcessor = new AuctionOrderRequestProcessor(new CommonFrontEnd.Processor.Auction.Auction());

            auctionOrderRequestProcessor.ProcessRequest("NA");

        }

        /// <summary>
        /// Fills objCorpActZALVITRO and CorpActForOE anew on every call, so records from an earlier
        /// load are dropped.
        /// </summary>
        private static void CreateCorpActMemory()
        {
            DataAccessLayer dal = new DataAccessLayer();
            // Connects on the online order socket before opening it; the inner finally closes that
            // connection whether or not reading succeeds.
            dal.Connect(SocketID.Online_Order_Socket);
            try
            {
                System.Threading.Thread.Sleep(10);

                objCorpActZALVITRO = new Dictionary<string, CorporateActionModel>();
                CorpActForOE = new Dictionary<long, string>();

                // CurrentDate is today's date in the date-only format and is used below to filter
                // records by ex-date; pastDate is set to ten days earlier.
                CDate = CommonFunctions.GetDate();
                CurrentDate = CDate.ToString(ApplicationConstants.C_DateFormatWithoutTime);
                pastDate = CDate.AddDays(-10).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                dal.OpenConnection(SocketID.Online_Order_Socket);
                try
                {
                    string SQLString = "Select scriptcode,bookclosurefrom,bookclosureto,purposeorevent,bcorrdflag,exdate,scripname,applicablefor," +
                                        "ndstartsettlno,ndendsettlno,deliverysettlno,ndstartdate,ndenddate,ndorndandexflag " +
                                        "from TBL_CORP_ACTION_DETAILS ";
                    // The query reads every row of the corporate-action table with no filter; all
                    // filtering by date is done in code below.
                    SQLiteDataReader reader = dal.ExecuteDataReader(SocketID.Online_Order_Socket, SQLString, System.Data.CommandType.Text, null);
                    while (reader.Read())
                    {
                        // The builder collects a readable summary of the record, which becomes the
                        // order-entry text for that scrip.
                        StringBuilder str = new StringBuilder();
                        CorporateActionModel corporateActionModel = new CorporateActionModel();
                        // Each column is read as trimmed text and assigned only when non-empty, so
                        // fields left blank in the table keep the model's default value.
                        string scripCode = reader["scriptcode"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(scripCode))
                            corporateActionModel.scripCode = Convert.ToInt64(scripCode);
                        string bookClosureFrom = reader["bookclosurefrom"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(bookClosureFrom))
                        {
                            // Date columns are parsed with Convert.ToDateTime and stored again as
                            // date-only strings; a value that cannot be parsed throws and ends the
                            // whole read in the inner catch.
                            corporateActionModel.bookClosureFrom = Convert.ToDateTime(bookClosureFrom).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                            str.Append(" Book Closure From: " + corporateActionModel.bookClosureFrom + "\r\n");
                        }

                        string bookClosureTo = reader["bookclosureto"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(bookClosureTo))
                            corporateActionModel.bookClosureTo = Convert.ToDateTime(bookClosureTo).ToString(ApplicationConstants.C_DateFormatWithoutTime);

                        string purposeOrEvent = reader["purposeorevent"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(purposeOrEvent))
                        {
                            corporateActionModel.purposeOrEvent = purposeOrEvent;
                            str.Append(" Purpose: " + corporateActionModel.purposeOrEvent + "\r\n");
                        }


                        string bcOrRdFlag = reader["bcorrdflag"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(bcOrRdFlag))
                            corporateActionModel.bcOrRdFlag = bcOrRdFlag;

                        string exDate = reader["exdate"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(exDate))
                        {
                            corporateActionModel.exDate = Convert.ToDateTime(exDate).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                            str.Append(" Ex Date: " + corporateActionModel.exDate + "\r\n");
                        }


                        // Flag B with no ex-date but a book-closure start uses that start date as
                        // both ex-date and record date, with nothing added to the summary text.
                        // For example, book closure from 10 Mar with no ex-date gives ex-date 10
                        // Mar and record date 10 Mar.
                        if (bcOrRdFlag.Equals("B") && string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                        {
                            corporateActionModel.exDate = Convert.ToDateTime(bookClosureFrom).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                            corporateActionModel.recordDate = Convert.ToDateTime(bookClosureFrom).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                        }

                        // With flag B and an ex-date present, the record date is still taken from
                        // book-closure start when that is set.
                        if (bcOrRdFlag.Equals("B") && !string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                        {
                            corporateActionModel.recordDate = Convert.ToDateTime(bookClosureFrom).ToString(ApplicationConstants.C_DateFormatWithoutTime);
                            str.Append(" Record Date: " + corporateActionModel.recordDate + "\r\n");
                        }

                        // Flag R with no ex-date takes its ex-date from book-closure start but
                        // gets no record date.
                        if (bcOrRdFlag.Equals("R") && string.IsNullOrEmpty(exDate) && !string.IsNullOrEmpty(bookClosureFrom))
                            corporateActionModel.exDate = Convert.ToDateTime(bookClosureFrom).ToString(ApplicationConstants.C_DateFormatWithoutTime);

                        string scripName = reader["scripname"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(scripName))
                            corporateActionModel.scripName = scripName;

                        string applicableFor = reader["applicablefor"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(applicableFor))
                            corporateActionModel.applicableFor = applicableFor;

                        string nDStartSetlNumber = reader["ndstartsettlno"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(nDStartSetlNumber))
                            corporateActionModel.NDStartSetlNumber = nDStartSetlNumber;

                        string nDEndSetlNumber = reader["ndendsettlno"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(nDEndSetlNumber))
                            corporateActionModel.NDEndSetlNumber = nDEndSetlNumber;

                        string deliverySettlement = reader["deliverysettlno"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(deliverySettlement))
                            corporateActionModel.deliverySettlement = deliverySettlement;

                        string ndStartDate = reader["ndstartdate"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(ndStartDate))
                            corporateActionModel.NdStartDate = Convert.ToDateTime(ndStartDate).ToString(ApplicationConstants.C_DateFormatWithoutTime);

                        string ndEndDate = reader["ndenddate"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(ndEndDate))
                            corporateActionModel.ndEndDate = Convert.ToDateTime(ndEndDate).ToString(ApplicationConstants.C_DateFormatWithoutTime);

                        string ndOrNDAndExFlag = reader["ndorndandexflag"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(ndOrNDAndExFlag))
                        {
                            corporateActionModel.NdOrNDAndExFlag = ndOrNDAndExFlag;
                            str.Append(" NdOrNDAndExFlag" + corporateActionModel.NdOrNDAndExFlag);
                        }

                        // Group and scrip id are looked up on the exchange's equity segment and
                        // fall back to "NA" when the lookup returns nothing.
                        string groupName = CommonFunctions.GetGroupName(corporateActionModel.scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                        if (!string.IsNullOrEmpty(groupName))
                            corporateActionModel.Group = groupName;
                        else
                            corporateActionModel.Group = "NA";

                        string scripId = CommonFunctions.GetScripId(corporateActionModel.scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                        if (!string.IsNullOrEmpty(scripId))
                            corporateActionModel.ScripID = scripId;
                        else
                            corporateActionModel.ScripID = "NA";

                        // The key joins scrip code and flag, e.g. scrip 500010 with flag B gives
                        // "500010:B", so the same scrip can hold one B record and one R record.
                        string key = string.Format("{0}:{1}", corporateActionModel.scripCode, corporateActionModel.bcOrRdFlag);
                        // Only the first row read for a key is kept; later rows with the same key
                        // are skipped.
                        if (!objCorpActZALVITRO.ContainsKey(key))
                        {
                            // A record is kept only when comparing its ex-date with today returns
                            // 0, 1, 2 or 5; any other result drops the record from both
                            // dictionaries.
                            if (CommonFunctions.CompareDate(corporateActionModel.exDate, CurrentDate) == 0 ||
                                CommonFunctions.CompareDate(corporateActionModel.exDate, CurrentDate) == 1 || CommonFunctions.CompareDate(corporateActionModel.exDate, CurrentDate) == 2 ||
                                CommonFunctions.CompareDate(corporateActionModel.exDate, CurrentDate) == 5)
                            {
                                objCorpActZALVITRO.Add(key, corporateActionModel);
                                // CorpActForOE keeps the summary of the first kept record per
                                // scrip code, so a second record for the same scrip adds no text.
                                if (!CorpActForOE.ContainsKey(corporateActionModel.scripCode))
                                    CorpActForOE.Add(corporateActionModel.scripCode, str.ToString());
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A failure while reading is logged, and the rows read up to that point stay
                    // in both dictionaries.
                    ExceptionUtility.LogError(ex, -1, "MemoryManager.cs : CreateCorpActMemory()");
                }
                finally
                {
                    dal.CloseConnection(SocketID.Online_Order_Socket);
                }
            }
            catch (Exception ex)
            {
                // The outer catch logs failures from connecting or from getting the date, which
                // happen before the inner try.
                ExceptionUtility.LogError(ex, -1, "MemoryManager.cs : CreateCorpActMemory()");
            }
        }

        #region Decrypt
        /// <summary>
        /// Subtracts perAdd from every character of the array in place, so the caller's array is
        /// changed as well as being returned as a string.
        /// </summary>
        private static string Decrypt(char[] strLine, int perAdd)
        {

            int i;
            for (i = 0; i < strLine.Length; i++)
            {
                strLine[i] -= (char)perAdd;
            }
            return new string(strLine);
        }
        #endregion

        #region Trade London Phase-1-Changes

        /// <summary>
        /// Method to get Tag number from Auto Generator
        /// </summary>
        public static uint GetMesageTag()
        {
            // Pre-increments the shared counter, so a counter at 0 returns 1 and each later call
            // returns the next value.
            return ++MessageTag;
        }

        /// <summary>
        /// Passes the count to the UpdateMainWindowCount callback, and does nothing when no
        /// callback is set.
        /// </summary>
        public static void SetTradeCount(long TradeCount)
        {
            if (UpdateMainWindowCount != null)
            {
                UpdateMainWindowCount(TradeCount);
            }
        }

        /// <summary>
        /// Processes Online Trade
        /// </summary>
        public static void ProcessOnlineTrade()
        {
            try
            {
                MsgProcessor processMessage = null;

                if (OnlineTradeQueue != null)
                {
                    // The count is taken once before the loop, so the loop dequeues exactly that
                    // many items.
                    int QCnt = OnlineTradeQueue.Count;
                    for (int i = 0; i < QCnt; i++)
                    {
                        object onlineTrade = OnlineTradeQueue.Dequeue();
                        ETraderTradeOnlineUMS trade = new ETraderTradeOnlineUMS();
                        // The as-cast gives null when the item is not an ETraderTradeOnlineUMS,
                        // and that null is passed on to the processor.
                        trade = onlineTrade as ETraderTradeOnlineUMS;

                        processMessage = new MsgProcessor(new TraderTradeProcessOnlineTrade());
                        processMessage.ProcessMessage(trade);
                        // TradeCount rises by one for each dequeued item, whatever the processor
                        // did with it.
                        TradeCount++;
                    }

                    // Entries are sorted by the descending string form of their values, and then
                    // the dictionary is cleared and refilled with keys 0, 1, 2 and so on in that
                    // order. For example, three trades end up under keys 0, 1 and 2, whatever
                    // their keys were before.
                    List<KeyValuePair<long, object>> array = TradeMemoryConDict.OrderByDescending(x => x.Value.ToString()).ToList();
                    TradeMemoryConDict.Clear();
                    for (int i = 0; i < array.Count(); i++)
                    {
                        TradeMemoryConDict.TryAdd(i, array[i].Value);
                        TradeUMS tradeUMS = (TradeUMS)TradeMemoryConDict[i];
                        if (tradeUMS.IsInstTrade)
                        {
                            // Institutional trades pass their transaction tag and new index so the
                            // institutional trade memory follows the re-keying.
                            CommonFunctions.SyncInstTradeMemory((int)tradeUMS.TransactionTag, i);
                        }
                    }

                    // Net positions are computed only after the trade dictionary has been rebuilt,
                    // so they read the re-keyed entries.
                    NetPositionCalculateAsync calculateAsync = new NetPositionCalculateAsync();
                    calculateAsync.TreadProcessMethod();
                    calculateAsync.ProcessSaudasTradeAsyncPD();

                    // These flags report that online trades are done and profit-and-loss data can
                    // be read.
                    IsProcessCompleted = true;
                    IsPLDataAvailable = true;
                    // Setting the queue to null makes any later call skip all of this work, since
                    // the block runs only while the queue is non-null.
                    OnlineTradeQueue = null;
                    // Admin sessions also recalculate projected profit and loss and set the admin
                    // values.
                    if (UtilityRoles.GETInstance.Role == Enumerations.Role.Admin.ToString())
                    {
                        ProjectedPLTUR.GetInstance.Calculate();
                        ProjectedPLTUR.GetInstance.Set_Values_Admin();
                    }

                    // For any role other than "S3", the Trade Limits projection is recalculated
                    // through ScreenUpdate, and only when that window is open.
                    if (UtilityRoles.GETInstance.Role != "S3")
                    {
                        CommonFunctions.ScreenUpdate(() =>
                        {
                        var existingWindow = Application.Current.Windows.OfType<TradeLimits>().FirstOrDefault();//To get Trade Limits Window
                        if (existingWindow != null)
                        {
                            ProjectedPLSTS.GetInstance.Calculate();
                        }
                        });
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception is logged, and the flags and queue reset above are skipped if it
                // was thrown before them.
                ExceptionUtility.LogError(ex, -1, "MemoryManager.cs : ProcessOnlineTrade()");
            }
        }
        #endregion
    }
}
