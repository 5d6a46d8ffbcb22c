/*
 * Gathers the trade ids linked to institutional split instructions and sends each one as an
 * institute trader trade request. Several callers drive this work: a background worker that drains
 * a list of dealer ids, the chained calls of UpdateBunchedTrade and
 * SendNextInstituteTraderTradeRequest, and a connection-status handler that collects every split's
 * trades. These paths share static state: TradeRequestListBeforePersonalDLoad (dealer ids still
 * waiting), TradeIdList (the current batch), DealerListForTradeSend, RemoveTradeIdListIndexNo and
 * SendKeepAliveFlag. While the worker sends a batch it raises SendKeepAliveFlag, and a second
 * thread then emits a keep-alive frame about once a minute. The file also changes parent
 * instruction quantities after split actions and turns incoming instruction-trade messages into
 * other-terminal position rows.
 */
#region USING DIRECTIVES
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Global;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
#endregion


namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using ApplicationInformation = MarketWatch.Shared.SessionData;
    public static partial class MemoryManager
    {
        #region METHODS

        /// <summary>
        /// Applies a split-level action to its parent instruction's quantities, then has
        /// CommonFunctions.UpdateParentStatusNew recompute the parent's status. The quantity
        /// arrives as text and must be an integer string, because Convert.ToInt64 throws on
        /// anything else.
        /// </summary>
        public static void UpdateParentQtyFromSplitAction(int ParentInstructionID, string ActiononParent,
            string ActionQuantity)
        {
            ParentInstructionModel parentInstructionObj = null;
            // If the parent id is not in ParentInstructionMemory, the object stays null and
            // nothing below changes. The quantity is still converted first.
            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(ParentInstructionID, out parentInstructionObj);
            // The sign is dropped so that each branch below decides the direction itself. "-30"
            // and "30" both become "30".
            ActionQuantity = Math.Abs(Convert.ToInt64(ActionQuantity)).ToString();
            if (parentInstructionObj != null)
            {
                // For a deleted parent, only a trade-received action counts, and it is added to
                // DeletedQuantity. PendingQuantity is left alone, but the status is recomputed for
                // any action.
                if (parentInstructionObj.IsDeleted)
                {
                    if (ActiononParent == StaticStrings.TradeReceivedEvent)
                        parentInstructionObj.DeletedQuantity = parentInstructionObj.DeletedQuantity + Convert.ToInt64(ActionQuantity);

                    CommonFunctions.UpdateParentStatusNew(parentInstructionObj.ParentInstructionID);
                }
                else
                {
                    // A quantity change lowers the pending amount. With PendingQuantity "100" and
                    // an action of "30", it becomes "70". PendingQuantity is stored as a string,
                    // so it is parsed, changed and written back as text.
                    if (ActiononParent == StaticStrings.ChangeQtyEvent)
                    {
                        parentInstructionObj.PendingQuantity = (Convert.ToInt64(parentInstructionObj.PendingQuantity) - Convert.ToInt64(ActionQuantity)).ToString();

                        CommonFunctions.UpdateParentStatusNew(parentInstructionObj.ParentInstructionID);
                    }
                    else if (ActiononParent == StaticStrings.TradeReceivedEvent)
                    {
                        // A trade received on a live parent raises the pending amount by the
                        // quantity. Pending "70" with a trade of "20" gives "90".
                        parentInstructionObj.PendingQuantity = (Convert.ToInt64(parentInstructionObj.PendingQuantity) + Convert.ToInt64(ActionQuantity)).ToString();

                        CommonFunctions.UpdateParentStatusNew(parentInstructionObj.ParentInstructionID);
                    }

                    // The open split-instruction window is refreshed only when it exists and shows
                    // this same parent. Otherwise the new pending value is visible only in
                    // ParentInstructionMemory.
                    InstitutionSplitInstructionView objInstitutionSplitInstructionView = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();

                    if (objInstitutionSplitInstructionView != null)
                    {
                        // SelectedParentInstructionId is converted with Convert.ToInt32 before the
                        // comparison, so it has to hold integer text.
                        if (Convert.ToInt32(InstitutionSplitInstructionViewModel.GetInstance.SelectedParentInstructionId) == ParentInstructionID)
                        {
                            InstitutionSplitInstructionViewModel.GetInstance.ParentPendingQuantity = parentInstructionObj.PendingQuantity;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Starts the trade-send worker once. The null check keeps later calls from creating a
        /// second thread, because the field keeps its reference after the first start.
        /// </summary>
        private static void PdSendTradeTimeThread()
        {
            if (PdSendTradeThread == null)
            {
                PdSendTradeThread = new Thread(PdSendTradeMethod);
                PdSendTradeThread.Priority = ThreadPriority.Normal;
                PdSendTradeThread.Name = StaticStrings.PdSendTradeThread;
                PdSendTradeThread.Start();
            }
        }

        #region Parallel Processor 

        /// <summary>
        /// Worker loop that runs for the life of the thread. Each pass takes the first dealer id
        /// waiting in TradeRequestListBeforePersonalDLoad and builds TradeIdList with that dealer's
        /// eligible trades. It then sends one trade request per entry, with the keep-alive flag
        /// raised for the whole batch. When the list is empty it sleeps 100 ms. An exception ends
        /// the current pass, and the loop starts over.
        /// </summary>
        public static void PdSendTradeMethod()
        {
            while (true)
            {
                try
                {
                    if (TradeRequestListBeforePersonalDLoad.Count > 0)
                    {
                        int DealerId = 0;

                        int Dealer = 0;
                        // Two copies of the id are kept on purpose. DealerId is overwritten inside
                        // the loops below, while Dealer keeps the dealer taken from the list.
                        // Dealer is restored later and used as the target for every request in the
                        // batch.
                        DealerId = Dealer = TradeRequestListBeforePersonalDLoad[0];
                        TradeRequestListBeforePersonalDLoad.RemoveAt(0);

                        // Each dealer's batch starts empty, so trades gathered for the previous
                        // dealer are not sent again.
                        TradeIdList?.Clear();
                        // After this call the code reads DealerListForTradeSend under the same key
                        // to get the dealers whose trades this dealer may receive.
                        FindEligibleDealerListForTrades(DealerId);

                        if (DealerListForTradeSend.ContainsKey(DealerId))//this has the eligible dealers based on the logged dealer
                        {
                            // The dealer's Role decides how trades are gathered. The lookup
                            // indexes DealerMemory directly, so the dealer id must be present
                            // there.
                            string loggedDealerInOut = MainWindowVM.GetInstance.DealerMemory[DealerId].Role;
                            
                            foreach (int dealerId in DealerListForTradeSend[DealerId])
                            {
                                DealerId = dealerId;
                                // In-out dealers get trades filtered by fund manager across every
                                // institutional member dealer. Every other role gets all trades of
                                // the eligible dealers' own splits.
                                if (loggedDealerInOut == StaticStrings.NatureInOutDealer)
                                {
                                    // The fund manager id is the last four decimal digits of the
                                    // dealer id. A dealer id of 12340007 gives 7.
                                    int fundManagerId = Dealer % 10000;
                                    // Scans every member dealer in InstMemberDealerInstruction,
                                    // not just the eligible ones. Each value is a comma-separated
                                    // list of split ids, and each must convert to an int.
                                    foreach (KeyValuePair<int, string> instMemberDealerInstruction in MainWindowVM.GetInstance.InstMemberDealerInstruction)
                                    {
                                        DealerId = instMemberDealerInstruction.Key;
                                        string[] splitIds = instMemberDealerInstruction.Value.Split(',');
                                        foreach (string splitId in splitIds)
                                        {
                                            if (MainWindowVM.SplitTradeDictionary.ContainsKey(Convert.ToInt32(splitId)))
                                            {
                                                // Both branches of this test gather trades in the
                                                // same way. Whether the trade string contains
                                                // ParentSplitId does not change the result here.
                                                if (MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)]
                                                    .Contains(StaticStrings.ParentSplitId))
                                                {
                                                    string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                                    for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                                    {
                                                        // Each trade id from the split's comma list is
                                                        // looked up in TradeMemoryConDict and cast to
                                                        // TradeUMS. The split it really belongs to is taken
                                                        // from the trade's TransactionTag, not from the list
                                                        // key.
                                                        TradeUMS objTradeUMS = (TradeUMS)TradeMemoryConDict[Convert.ToUInt32(tempTradeIDArr[i])];
                                                        int SplitId = CommonFunctions.GetSplitID(objTradeUMS.TransactionTag);
                                                        if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitId))
                                                        {
                                                            // A trade is kept only when the instruction behind
                                                            // its own split has the same fund manager as the
                                                            // logged dealer. Each kept entry records the member
                                                            // dealer it was found under.
                                                            if (fundManagerId == MainWindowVM.GetInstance.InstructionMemory[SplitId].FundManagerId)
                                                            {
                                                                TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                                                objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                                TradeIdList.Add(objTradeInstructionDetails);
                                                            }
                                                        }
                                                    }
                                                }
                                                else
                                                {
                                                    string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                                    for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                                    {
                                                        TradeUMS objTradeUMS = (TradeUMS)TradeMemoryConDict[Convert.ToUInt32(tempTradeIDArr[i])];
                                                        int SplitId = CommonFunctions.GetSplitID(objTradeUMS.TransactionTag);
                                                        if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitId))
                                                        {
                                                            if (fundManagerId == MainWindowVM.GetInstance.InstructionMemory[SplitId].FundManagerId)
                                                            {
                                                                TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                                                objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                                TradeIdList.Add(objTradeInstructionDetails);
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // The fund-manager scan already covered every member dealer,
                                    // so the loop over eligible dealers stops after its first
                                    // pass.
                                    break;
                                }
                                else
                                {
                                    // Dealers with no entry in InstMemberDealerInstruction add
                                    // nothing. For the others, every trade of every split that
                                    // still exists in InstructionMemory is added, with no fund
                                    // manager check.
                                    if (MainWindowVM.GetInstance.InstMemberDealerInstruction.ContainsKey(DealerId))
                                    {
                                        string[] SplitIds = MainWindowVM.GetInstance.InstMemberDealerInstruction[DealerId].Split(',');
                                        foreach (string splitId in SplitIds)
                                        {
                                            // Splits that are no longer in InstructionMemory are
                                            // skipped. So are splits with no recorded trades in
                                            // SplitTradeDictionary.
                                            if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(Convert.ToInt32(splitId)))
                                            {
                                                if (MainWindowVM.SplitTradeDictionary.ContainsKey(Convert.ToInt32(splitId)))
                                                {
                                                    if (MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)]
                                                        .Contains(StaticStrings.ParentSplitId))
                                                    {
                                                        string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                                        for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                                        {
                                                            TradeInstructionDetails objTradeInstructionDetails =
                                                                new TradeInstructionDetails();
                                                            objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                            objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                            TradeIdList.Add(objTradeInstructionDetails);
                                                        }
                                                    }
                                                    else
                                                    {
                                                        string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                                        for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                                        {
                                                            TradeInstructionDetails objTradeInstructionDetails =
                                                                new TradeInstructionDetails();
                                                            objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                            objTradeInstructionDetails.TradeId= Convert.ToUInt32(tempTradeIDArr[i]);
                                                            TradeIdList.Add(objTradeInstructionDetails);
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }

                        // Restores the dealer taken from the list. Both the cleanup and the
                        // requests below use this id, not the per-entry dealer stored in
                        // TradeIdList.
                        DealerId = Dealer;
                        if (DealerListForTradeSend.ContainsKey(DealerId))
                        {
                            // Drops this dealer's eligibility entry so that the next time the
                            // dealer is handled, the list is rebuilt from scratch.
                            DealerListForTradeSend.TryRemove(DealerId, out _);
                        }

                        if (TradeIdList.Count > 0)
                        {
                            // The keep-alive thread is created the first time a batch is not
                            // empty. After that it only watches SendKeepAliveFlag.
                            if (SendKeepAliveInTradesThread == null)
                            {
                                SendKeepAliveInTradesThread = new Thread(SendKeepAliveInTrades);
                                SendKeepAliveInTradesThread.Priority = ThreadPriority.Normal;
                                SendKeepAliveInTradesThread.Name = StaticStrings.SndKeepAliveInTradesThread;
                                SendKeepAliveInTradesThread.Start();
                            }

                            // The flag stays up for the whole send loop. This lets the keep-alive
                            // thread keep the link active during long batches.
                            SendKeepAliveFlag = true;
                            for (int i = 0; i < TradeIdList?.Count; i++)
                            {
                                    SendInstituteTraderTradeRequest((int)TradeIdList[i].TradeId, DealerId, 0);
                                // Pauses 20 ms whenever the index is a multiple of
                                // RequestReplyQueueSize, counting index 0. With a size of 50,
                                // pauses follow requests 0, 50, 100 and so on.
                                if (i % RequestReplyQueueSize==0)
                                {
                                    Thread.Sleep(20);
                                }
                            }
                            SendKeepAliveFlag = false;
                        }
                    }
                    else
                        Thread.Sleep(100);
                    
                }
                catch (Exception ex)
                {
                }
            } 
        }
        /// <summary>
        /// Sends a single keep-alive frame of 12 bytes: three 4-byte ints for length 0, message
        /// type 4 and the Keepalive trade type.
        /// </summary>
        private static void SendKeepAlive()
        {
            int msgLen = 0;
            int msgType = 4;
            int tradeType = (int)TradeType.Keepalive;

            List<byte> messageToSend = new List<byte>();

            // BitConverter writes each int in the machine's byte order. The order of these three
            // calls sets the field layout of the frame.
            messageToSend.AddRange(BitConverter.GetBytes(msgLen));
            messageToSend.AddRange(BitConverter.GetBytes(msgType));
            messageToSend.AddRange(BitConverter.GetBytes(tradeType));

            byte[] sendMsgArray = messageToSend.ToArray();
            BaseController.SendMessage(sendMsgArray);
        }

        /// <summary>
        /// Background loop that runs for the life of the thread. It wakes every 60 seconds and
        /// builds the same 12-byte keep-alive frame as SendKeepAlive. Exceptions are ignored, and
        /// the loop goes on.
        /// </summary>
        private static void SendKeepAliveInTrades()
        {
            while (true)
            {
                try
                {
                    // The flag is read before the 60-second sleep. A frame therefore goes out a
                    // minute after the flag was seen set, even if the batch has ended in the
                    // meantime.
                    if (SendKeepAliveFlag)
                    {
                        Thread.Sleep(60*1000);
                        // Send keep alive trade here
                        int msgLen = 0;
                        int msgType = 4;
                        int tradeType = (int)TradeType.Keepalive;

                        List<byte> messageToSend = new List<byte>();

                        messageToSend.AddRange(BitConverter.GetBytes(msgLen));
                        messageToSend.AddRange(BitConverter.GetBytes(msgType));
                        messageToSend.AddRange(BitConverter.GetBytes(tradeType));

                        byte[] sendMsgArray = messageToSend.ToArray();
                        BaseController.SendMessage(sendMsgArray);
                    }
                    else
                        Thread.Sleep(60*1000);
                }
                catch (Exception ex)
                {
                    continue;
                }
            }
        }

        /// <summary>
        /// Does the same trade gathering as the worker for one dealer, but on the caller's thread.
        /// It sends every gathered trade, removes the dealer from
        /// TradeRequestListBeforePersonalDLoad and then calls itself for the next dealer still
        /// waiting. Each waiting dealer adds one level of nesting.
        /// </summary>
        private static void UpdateBunchedTrade(int loggedDealerId)
        {
            int DealerId = loggedDealerId;
            // TradeIdList is not cleared here, so new entries are added after whatever is already
            // in it. The callers in this file clear it before chaining to this method.
            FindEligibleDealerListForTrades(DealerId);
            if (DealerListForTradeSend.ContainsKey(DealerId))//this has the eligible dealers based on the logged dealer
            {
                string loggedDealerInOut = MainWindowVM.GetInstance.DealerMemory[DealerId].Role;
                foreach (int dealerId in DealerListForTradeSend[DealerId])
                {
                    DealerId = dealerId;
                    if (loggedDealerInOut == StaticStrings.NatureInOutDealer)
                    {
                        // Same rule as in the worker: the fund manager is the dealer id modulo
                        // 10000, and the search covers every member dealer, with one pass of the
                        // outer loop.
                        int fundManagerId = loggedDealerId % 10000;
                        foreach (KeyValuePair<int, string> instMemberDealerInstruction in MainWindowVM.GetInstance.InstMemberDealerInstruction)
                        {
                            DealerId = instMemberDealerInstruction.Key;
                            string[] SplitIds = instMemberDealerInstruction.Value.Split(',');
                            foreach (string splitId in SplitIds)
                            {
                                if (MainWindowVM.SplitTradeDictionary.ContainsKey(Convert.ToInt32(splitId)))
                                {
                                    if (MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)]
                                        .Contains(StaticStrings.ParentSplitId))
                                    {
                                        string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                        for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                        {
                                            TradeUMS objTradeUMS = (TradeUMS)TradeMemoryConDict[Convert.ToUInt32(tempTradeIDArr[i])];
                                            int SplitId = CommonFunctions.GetSplitID(objTradeUMS.TransactionTag);
                                            if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitId))
                                            {
                                                if (fundManagerId == MainWindowVM.GetInstance.InstructionMemory[SplitId].FundManagerId)
                                                {
                                                    TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                                    objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                    objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                    TradeIdList.Add(objTradeInstructionDetails);
                                                }
                                            }
                                        }
                                    }
                                    else
                                    {
                                        string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                        for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                        {
                                            TradeUMS objTradeUMS = (TradeUMS)TradeMemoryConDict[Convert.ToUInt32(tempTradeIDArr[i])];
                                            int SplitId = CommonFunctions.GetSplitID(objTradeUMS.TransactionTag);
                                            if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitId))
                                            {
                                                if (fundManagerId == MainWindowVM.GetInstance.InstructionMemory[SplitId].FundManagerId)
                                                {
                                                    TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                                    objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                    objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                    TradeIdList.Add(objTradeInstructionDetails);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        // Leaves the eligible-dealer loop after its first pass, because the scan
                        // above does not depend on which eligible dealer was current.
                        break;
                    }
                    else
                    {
                        if (MainWindowVM.GetInstance.InstMemberDealerInstruction.ContainsKey(DealerId))
                        {
                            string[] SplitIds = MainWindowVM.GetInstance.InstMemberDealerInstruction[DealerId].Split(',');
                            foreach (string splitId in SplitIds)
                            {
                                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(Convert.ToInt32(splitId)))
                                {
                                    if (MainWindowVM.SplitTradeDictionary.ContainsKey(Convert.ToInt32(splitId)))
                                    {
                                        if (MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)]
                                            .Contains(StaticStrings.ParentSplitId))
                                        {
                                            string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                            for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                            {
                                                TradeInstructionDetails objTradeInstructionDetails =
                                                                    new TradeInstructionDetails();
                                                objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                TradeIdList.Add(objTradeInstructionDetails);
                                            }
                                        }
                                        else
                                        {
                                            string[] tempTradeIDArr = MainWindowVM.SplitTradeDictionary[Convert.ToInt32(splitId)].Split(',');
                                            for (int i = 0; i < tempTradeIDArr.Count(); i++)
                                            {
                                                TradeInstructionDetails objTradeInstructionDetails =
                                                                    new TradeInstructionDetails();
                                                objTradeInstructionDetails.UserIdDealerIdSplitId = DealerId;
                                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                                TradeIdList.Add(objTradeInstructionDetails);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // Every request below goes to the logged dealer, and its eligibility entry is dropped
            // as in the worker.
            DealerId = loggedDealerId;
            if (DealerListForTradeSend.ContainsKey(DealerId))
            {
                DealerListForTradeSend.TryRemove(DealerId, out _);
            }
            if (TradeIdList.Count > 0)
            {
                // Unlike the worker, these requests are sent with no pause between them and
                // without raising SendKeepAliveFlag.
                for (int i = 0; i < TradeIdList?.Count; i++)
                {
                    SendInstituteTraderTradeRequest((int)TradeIdList[i].TradeId, DealerId, 0);
                }
                if (TradeRequestListBeforePersonalDLoad.Count > 0)
                {
                    // Removes the first matching dealer id by value, not by position. If the same
                    // id appears twice, its second copy is handled later.
                    TradeRequestListBeforePersonalDLoad.Remove(DealerId);
                    if (TradeRequestListBeforePersonalDLoad.Count > 0)
                    {
                        TradeIdList.Clear();
                        // The batch is cleared before moving on, so the next dealer's gathering
                        // starts empty.
                        UpdateBunchedTrade(TradeRequestListBeforePersonalDLoad[0]);
                    }
                }
            }
            else
            {
                // When nothing was found, the list is already empty, so the chain goes on to the
                // next waiting dealer without clearing it.
                if (TradeRequestListBeforePersonalDLoad.Count > 0)
                {
                    TradeRequestListBeforePersonalDLoad.Remove(DealerId);
                    if (TradeRequestListBeforePersonalDLoad.Count > 0)
                    {
                        UpdateBunchedTrade(TradeRequestListBeforePersonalDLoad[0]);
                    }
                }
            }
        }
        #endregion

        #region Pnl | Start Trade 

        /// <summary>
        /// Rebuilds TradeIdList from every split in SplitTradeDictionary that still has an
        /// instruction, tagging each entry with its split id. It sends only the first trade. The
        /// remaining entries are left for SendNextInstituteTraderTradeRequest to step through.
        /// </summary>
        private static void UpdateOnCommunicatorConnectionStatus(CommunicatorCheckedStatusUMS objCommunicatorCheckedStatusUMS)
        {
            if (MainWindowVM.SplitTradeDictionary != null)
            {
                EInstituteTraderTradeRequest objEInstituteTraderTradeRequest = new EInstituteTraderTradeRequest();

                // The batch is reset before the rebuild. If the field is null, a new list is
                // created instead of being cleared.
                if (TradeIdList != null)
                {
                    TradeIdList.Clear();
                }
                else
                {
                    TradeIdList = new List<TradeInstructionDetails>();
                }

                foreach (KeyValuePair<int, string> splitTradeId in MainWindowVM.SplitTradeDictionary)
                {
                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitTradeId.Key))
                    {
                        int SplitId = splitTradeId.Key;
                        // Both branches split the comma list and add every trade id unchanged. The
                        // ParentSplitId test does not change what is collected.
                        if (splitTradeId.Value.Contains(StaticStrings.ParentSplitId))
                        {
                            string[] tempTradeIDArr = splitTradeId.Value.Split(',');
                            for (int i = 0; i < tempTradeIDArr.Count(); i++)
                            {
                                TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                objTradeInstructionDetails.UserIdDealerIdSplitId = SplitId;
                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                TradeIdList.Add(objTradeInstructionDetails);
                            }
                        }
                        else
                        {
                            string[] tempTradeIDArr = splitTradeId.Value.Split(',');
                            for (int i = 0; i < tempTradeIDArr.Count(); i++)
                            {
                                TradeInstructionDetails objTradeInstructionDetails = new TradeInstructionDetails();
                                objTradeInstructionDetails.UserIdDealerIdSplitId = SplitId;
                                objTradeInstructionDetails.TradeId = Convert.ToUInt32(tempTradeIDArr[i]);
                                TradeIdList.Add(objTradeInstructionDetails);
                            }
                        }
                    }
                }
                if (TradeIdList.Count > 0)
                {
                    // A dealer id of -2 is not positive, so SendInstituteTraderTradeRequest uses
                    // the instruction's own institutional member and dealer as the target.
                    SendInstituteTraderTradeRequest((int)TradeIdList[0].TradeId, -2, 0);
                }
            }
        }

        /// <summary>
        /// Moves RemoveTradeIdListIndexNo forward and sends the trade at the new index. When it
        /// passes the end of the list, it resets the index, clears the batch, removes the dealer
        /// from the waiting list and chains to UpdateBunchedTrade for the next dealer.
        /// </summary>
        public static void SendNextInstituteTraderTradeRequest(int dealerId)
        {
            try
            {
                if (TradeIdList!=null)
                {
                    while (TradeIdList?.Count > 0)
                    {
                        // The index is increased before use, so the entry at the current index is
                        // treated as already sent. From 0 with three entries, calls send entries 1
                        // and 2, and the third call resets.
                        RemoveTradeIdListIndexNo++;
                        if (RemoveTradeIdListIndexNo < TradeIdList?.Count)
                        {
                            SendInstituteTraderTradeRequest((int)TradeIdList[RemoveTradeIdListIndexNo].TradeId, dealerId, 0);
                            break;
                        }
                        else
                        {
                            // When the list is finished, the index goes back to 0 and the batch is
                            // emptied. If no dealer is still waiting, the loop condition fails on
                            // the empty list and the method returns.
                            RemoveTradeIdListIndexNo = 0;
                            TradeRequestListBeforePersonalDLoad.Remove(dealerId);
                            TradeIdList?.Clear();
                            if (TradeRequestListBeforePersonalDLoad.Count > 0)
                            {
                                UpdateBunchedTrade(TradeRequestListBeforePersonalDLoad[0]);
                                break;
                            }
                        }
                    }
                }
                
            }
            catch (Exception ex)
            {
                // Failures are logged with -1 and the NoDataFound text. They do not reach the
                // caller.
                ExceptionUtility.LogError(ex, -1, StaticStrings.NoDataFound);
            }
           
        }
        /// <summary>
        /// Builds an EInstituteTraderTradeRequest from the stored trade and its split instruction,
        /// then passes it to INSTAuthenticationProcessor.ProcessInstTraderTradeRequest. If the
        /// trade's split is not in InstructionMemory, no request is built and the call does
        /// nothing.
        /// </summary>
        public static void SendInstituteTraderTradeRequest(int TradeKey, int dealerId, short onlineoffline)
        {
            EInstituteTraderTradeRequest objInstituteTraderTradeRequest = new EInstituteTraderTradeRequest();
            // TradeKey selects the entry in TradeMemoryConDict. The value must be a TradeUMS, or
            // the cast throws.
            TradeUMS objTradeUMS = (TradeUMS)TradeMemoryConDict[TradeKey];

            // The split instruction is taken from the trade's TransactionTag. The instruction,
            // scrip code, fund manager and fallback target below all come from it.
            int SplitID = CommonFunctions.GetSplitID(objTradeUMS.TransactionTag);

            if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitID))
            {
                objInstituteTraderTradeRequest.BuyOrSell = objTradeUMS.BSFlag;
                objInstituteTraderTradeRequest.CAClass = (short)objTradeUMS.CAClass;
                objInstituteTraderTradeRequest.ClientID = objTradeUMS.Client;
                objInstituteTraderTradeRequest.CustCode = (int)objTradeUMS.Custodian;
                objInstituteTraderTradeRequest.Day = objTradeUMS.Day.ToString();
                objInstituteTraderTradeRequest.IsOnlineUMS = onlineoffline;
                objInstituteTraderTradeRequest.OppMemberID = objTradeUMS.OppMemberId;
                objInstituteTraderTradeRequest.OppTraderID = objTradeUMS.OppTraderId;
                objInstituteTraderTradeRequest.CPCode = objTradeUMS.CPCode;
                objInstituteTraderTradeRequest.Qty = objTradeUMS.LastQty;
                objInstituteTraderTradeRequest.RandomKey = (int)0;
                objInstituteTraderTradeRequest.NoOfRecords = 1;
                objInstituteTraderTradeRequest.Rate = Convert.ToInt32(objTradeUMS.Rate);
                // The scrip code is taken from the instruction. The segment in IntFiller1 is
                // worked out from the trade's own scrip code.
                objInstituteTraderTradeRequest.ScripCode = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[SplitID].ScripCode);
                objInstituteTraderTradeRequest.Second = objTradeUMS.Second.ToString();
                objInstituteTraderTradeRequest.SourceMember = (int)ApplicationInformation.GETInstance.MemberId;
                objInstituteTraderTradeRequest.SourceTrader = (int)ApplicationInformation.GETInstance.TraderId;
                objInstituteTraderTradeRequest.SplitInstructionID = SplitID;
                objInstituteTraderTradeRequest.TransactionID = (long)objTradeUMS.TransactionId;
                objInstituteTraderTradeRequest.TransactionTag = (int)objTradeUMS.TransactionTag;
                objInstituteTraderTradeRequest.TransactionType = objTradeUMS.OrderType;
                objInstituteTraderTradeRequest.TradeID = (int)objTradeUMS.TradeID;
                // The year is sent with 1900 taken away, so a year value of 2010 goes out as
                // "110".
                int year = Convert.ToInt32(objTradeUMS.Year.ToString()) - 1900;
                objInstituteTraderTradeRequest.Year = year.ToString();
                objInstituteTraderTradeRequest.IntFiller1 = CommonFunctions.GetSegmentFromScripCode(objTradeUMS.ScripCode);

                // A positive dealer id holds member and trader in one number. Zero or a negative
                // value, such as the -2 used above, makes the instruction's institutional member
                // and dealer the target.
                if (dealerId > 0)
                {
                    // Splits the combined id at four decimal digits. 12340007 gives member 1234
                    // and trader 7, the reverse of the member*10000+trader key used in Position.
                    objInstituteTraderTradeRequest.TargetMember = dealerId / 10000;
                    objInstituteTraderTradeRequest.TargetTrader = dealerId % 10000;
                }
                else
                {
                    objInstituteTraderTradeRequest.TargetMember = MainWindowVM.GetInstance.InstructionMemory[SplitID].InstMember;
                    objInstituteTraderTradeRequest.TargetTrader = MainWindowVM.GetInstance.InstructionMemory[SplitID].InstDealer;
                }
                objInstituteTraderTradeRequest.FundManageID = MainWindowVM.GetInstance.InstructionMemory[SplitID].FundManagerId;
                objInstituteTraderTradeRequest.TradeID = (int)objTradeUMS.TradeID;
                objInstituteTraderTradeRequest.Month = objTradeUMS.Month.ToString();
                objInstituteTraderTradeRequest.Hour = objTradeUMS.Hour.ToString();
                objInstituteTraderTradeRequest.Minute = objTradeUMS.Minute.ToString();
                objInstituteTraderTradeRequest.LocalTimeStamp = string.Empty;

                // ShortFiller2 is set by CommonFunctions.GetFirstOrLastTrade from the split id,
                // the trade quantity and the constant 1.
                objInstituteTraderTradeRequest.ShortFiller2 = CommonFunctions.GetFirstOrLastTrade(SplitID, objInstituteTraderTradeRequest.Qty, 1);

                INSTAuthenticationProcessor objInstitutionAuthenticationProcessor = new INSTAuthenticationProcessor();
                objInstitutionAuthenticationProcessor.ProcessInstTraderTradeRequest(objInstituteTraderTradeRequest);
            }
        }

        #endregion

        #region Institute Position
        /// <summary>
        /// Turns each non-null entry of an incoming instruction-trade message into a new
        /// OTPositionModel. It stores the model in OtherTerminalPositionDictionary and passes it to
        /// the registered OT position callback, when there is one. Member and dealer names are
        /// looked up directly, so missing keys in TraderMemory or DealerMemory throw.
        /// </summary>
        public static void Position(EInstituteInstructionTradeUMS eInstituteInstructionTradeUMS)
        {
            int splitInstructionID = 0;
            string otherTerminalPositionUMSKey = "";

            OTPositionModel objInstitutionPosition = new OTPositionModel();

            // A null message, a null list or an empty list does nothing.
            if (eInstituteInstructionTradeUMS != null && (eInstituteInstructionTradeUMS.InstructionTradeList != null && eInstituteInstructionTradeUMS.InstructionTradeList.Any()))
            {
                foreach (EInstituteInstructionTradeDetails objEInstituteInstructionTradeDetails in eInstituteInstructionTradeUMS.InstructionTradeList)
                {
                    InstitutionInstructionTradeModel objInstitutionInstructionTrade = new InstitutionInstructionTradeModel();
                    if (objEInstituteInstructionTradeDetails != null)
                    {
                        // The counter rises once per entry, so each entry gets a key of its own.
                        // Split 55 with a counter of 9 gives "55", then Under, then "9". Repeated
                        // trades for a split are kept as separate rows rather than replacing each
                        // other.
                        PositionKeyZALVITRO++;
                        objInstitutionPosition = new OTPositionModel();
                        splitInstructionID = objEInstituteInstructionTradeDetails.SplitInstructionID;

                        otherTerminalPositionUMSKey = splitInstructionID.ToString() + StaticStrings.Under + PositionKeyZALVITRO.ToString();

                        objInstitutionPosition.OtherTerminalAvgPriceInPaise = objEInstituteInstructionTradeDetails.Rate;
                        // The display price is the Rate times 100, converted to a long and then
                        // passed to CommonFunctions.RoundOffValue with 4. The raw Rate is kept as
                        // the paise value.
                        objInstitutionPosition.OtherTerminalAvgPrice = CommonFunctions.RoundOffValue(Convert.ToInt64(Convert.ToDecimal(objEInstituteInstructionTradeDetails.Rate) * 100), 4);
                        objInstitutionPosition.SplitInstructionID = objEInstituteInstructionTradeDetails.SplitInstructionID;
                        objInstitutionPosition.OtherTerminalTradedQuantity = objEInstituteInstructionTradeDetails.Qty;
                        objInstitutionPosition.BuyOrSell = objEInstituteInstructionTradeDetails.BuyOrSell;
                        objInstitutionPosition.InstMember = objEInstituteInstructionTradeDetails.OppMemberID;
                        objInstitutionPosition.InstDealer = objEInstituteInstructionTradeDetails.OppTraderID;
                        objInstitutionPosition.ScripCode = objEInstituteInstructionTradeDetails.ScripCode.ToString();
                        objInstitutionPosition.InstMemberDealer = objEInstituteInstructionTradeDetails.OppMemberID.ToString() + StaticStrings.INSTITUTE_POSITION_SEPARATOR.ToString() + objEInstituteInstructionTradeDetails.TradeId.ToString();
                        objInstitutionPosition.MemberID = eInstituteInstructionTradeUMS.SourceMember;
                        objInstitutionPosition.TraderID = eInstituteInstructionTradeUMS.SourceTrader;

                        // Trader keys use a factor of 100000. Member 12 with trader 345 gives
                        // 1200345.
                        int traderKey = objInstitutionPosition.MemberID * 100000 + objInstitutionPosition.TraderID;
                        objInstitutionPosition.MemberName = MainWindowVM.GetInstance.TraderMemory[traderKey].InstituteName;

                        // Dealer keys use a factor of 10000. Target member 1234 with trader 7
                        // gives 12340007.
                        int dealerKey = eInstituteInstructionTradeUMS.TargetMember * 10000 + eInstituteInstructionTradeUMS.TargetTrader;
                        objInstitutionPosition.DealerName = MainWindowVM.GetInstance.DealerMemory[dealerKey].DealerName;

                        objInstitutionPosition.ScripID = CommonFunctions.GetScripId((long)objEInstituteInstructionTradeDetails.ScripCode, StaticStrings.INSTITUTE_SEGMENT_DESCRIPTION);

                        objInstitutionPosition.LastUpdated = objEInstituteInstructionTradeDetails.Hour + StaticStrings.StringTimeSeparator + objEInstituteInstructionTradeDetails.Minute + StaticStrings.StringTimeSeparator + objEInstituteInstructionTradeDetails.Second;
                        // Hour, minute and second are joined with the separator and parsed by
                        // Convert.ToDateTime, which throws if the text is not a valid time. The
                        // result is then reformatted with TIMEFORMAT.
                        objInstitutionPosition.LastUpdateInDateTimeFormat = Convert.ToDateTime(objEInstituteInstructionTradeDetails.Hour + StaticStrings.StringTimeSeparator + objEInstituteInstructionTradeDetails.Minute + StaticStrings.StringTimeSeparator + objEInstituteInstructionTradeDetails.Second).ToString(ApplicationConstants.TIMEFORMAT);

                        // An IntFiller1 of 7 marks the row with the currency-future description.
                        // Any other value gets the institute segment description.
                        objInstitutionPosition.GeneratedFrom = objEInstituteInstructionTradeDetails.IntFiller1 == 7 ?
                            StaticStrings.INSTITUTE_SEGMENT_CURRENCY_FUTURE_DESCRIPTION :
                            StaticStrings.INSTITUTE_SEGMENT_DESCRIPTION;

                        objInstitutionInstructionTrade.OppMemberID = objEInstituteInstructionTradeDetails.OppMemberID;
                        objInstitutionInstructionTrade.OppTraderID = objEInstituteInstructionTradeDetails.OppTraderID;
                        objInstitutionInstructionTrade.SplitInstructionID = objEInstituteInstructionTradeDetails.SplitInstructionID;

                        if (objInstitutionPosition.AUDFlag == ApplicationConstants.R)
                        {
                            objInstitutionPosition.InstructionStatus = StaticStrings.REMOVED;
                        }
                        else
                        {
                            objInstitutionPosition.InstructionStatus = StaticStrings.ADD;
                        }

                        // Records the model's UniqueIdentifierID against its split before the
                        // model is stored.
                        CommonFunctions.SetOTPositionUniqueID(splitInstructionID, objInstitutionPosition.UniqueIdentifierID);

                        // Adds or overwrites the row under its key. Because the counter makes each
                        // key new, the overwrite applies only when the same key was stored before.
                        if (!MainWindowVM.GetInstance.OtherTerminalPositionDictionary.ContainsKey(otherTerminalPositionUMSKey))
                        {
                            MainWindowVM.GetInstance.OtherTerminalPositionDictionary.Add(otherTerminalPositionUMSKey, objInstitutionPosition);
                        }
                        else if (MainWindowVM.GetInstance.OtherTerminalPositionDictionary.ContainsKey(otherTerminalPositionUMSKey))
                        {
                            MainWindowVM.GetInstance.OtherTerminalPositionDictionary[otherTerminalPositionUMSKey] = objInstitutionPosition;
                        }
                        // The collection callback is optional. When none is registered, the row
                        // exists only in OtherTerminalPositionDictionary.
                        if (INSTAuthenticationProcessor.objAddOrUpdateOTPositionCollection != null)
                        {
                            INSTAuthenticationProcessor.objAddOrUpdateOTPositionCollection(objInstitutionPosition);
                        }

                    }
                }
            }
        }

        #endregion Institute Position
        #endregion
    }
}
