/*
 * Maps administrator trade download traffic to client-side models and updates the shared trade
 * memory. AdminTradePersonalDownload copies a TradeRequest into the exchange request and copies
 * the reply onto a TradeResponse. AdminTradeEndOfDownload stores the reported record count in
 * MemoryManager. The offline and online trade processors both run the base ProcessTrades and
 * ProcessRawResponse steps, then store each trade once under a key of scrip code, trade ID and
 * buy/sell flag in MemoryManager.OnlineTradesKeySet. A trade that arrives through both paths is
 * therefore counted and stored a single time.
 */
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.Linq;

namespace CommonFrontEnd.Processor.Trade
{
    public class AdminTradePersonalDownload : IRequestProcessor, IResponseProcessor
    {
        public EBaseTradeRequest Convert(BaseTradeRequest oBaseTradeRequest)
        {
            EAdminTradeRequest eAdminTradeRequest = new EAdminTradeRequest();
            // The 'as' cast gives null for any other request type, so the copies below throw
            // NullReferenceException unless a TradeRequest is passed.
            TradeRequest oTradeRequest = oBaseTradeRequest as TradeRequest;

            eAdminTradeRequest.Hour = oTradeRequest.Hour;
            eAdminTradeRequest.Minute = oTradeRequest.Minute;
            eAdminTradeRequest.Second = oTradeRequest.Second;
            eAdminTradeRequest.MessageTag = oTradeRequest.MessageTag;
            return eAdminTradeRequest;
        }
        public void ProcessResponse(EBaseTradeReply oEBaseAdminTradeReply)
        {
            TradeResponse oTradeResponse = new TradeResponse();
            // The reply must be an EAdminTradeReply, for the same reason as the request cast in
            // Convert.
            EAdminTradeReply eAdminTradeResponse = oEBaseAdminTradeReply as EAdminTradeReply;
            oTradeResponse.ReplyCode = eAdminTradeResponse.ReplyCode;
            oTradeResponse.ReplyMsg = eAdminTradeResponse.ReplyMsg;
            oTradeResponse.Filler1 = eAdminTradeResponse.Filler;
            oTradeResponse.MessageTag = eAdminTradeResponse.MessageTag;
        }
    }

    public class AdminTradeEndOfDownload : IResponseProcessor
    {
        public void ProcessResponse(EBaseTradeReply oEBaseAdminTradeReply)
        {
            EndOfDownload oEndOfDownload = new EndOfDownload();
            EAdminEndOfDownload eEndOfDownload = oEBaseAdminTradeReply as EAdminEndOfDownload;
            oEndOfDownload.NoofRecords = eEndOfDownload.NoOfRecords;
            // Stores the exchange's record count in shared MemoryManager state.
            MemoryManager.EndOfDownloadCount = eEndOfDownload.NoOfRecords;
            oEndOfDownload.MessageTag = eEndOfDownload.MessageTag;
        }
    }

    public class AdminTradeProcessOfflineTrade : BaseTradeProcessor, IResponseProcessor
    {
        public void ProcessResponse(EBaseTradeReply oEBaseAdminTradeReply)
        {
            TradeUMS tradeUMS = new TradeUMS();
            ProcessTrades(oEBaseAdminTradeReply);
            tradeUMS = ProcessRawResponse(oEBaseAdminTradeReply, (int)MessageTypes.ADMIN_OFFLINE_TRADE_REPLY);
            // When odd-lot trades are held in MainWindowVM.AddOddLotUMSInMemory, each of them is
            // stored in place of the trade just parsed. A null list and an empty list both take
            // the else branch and store the parsed trade.
            if(MainWindowVM.AddOddLotUMSInMemory != null && MainWindowVM.AddOddLotUMSInMemory.Count > 0)
            {
                int newuUMSStart = MainWindowVM.AddOddLotUMSInMemory.Count;
                foreach (var oddLotTrade in MainWindowVM.AddOddLotUMSInMemory)
                {
                    TradeUMS oddTrade = new TradeUMS();
                    oddTrade = oddLotTrade;
                    updateOrderOfflineTradeMemory(oddTrade);
                }
            }
            else
            {
                updateOrderOfflineTradeMemory(tradeUMS);
            }
            

        }
        /// <summary>
        /// Stores a trade at most once per key. Example: ScripCode 500325, TradeID 77 and BSFlag B
        /// give the key "500325_77_B". A second trade with the same three values makes Add return
        /// false, and nothing changes.
        /// </summary>
        public static void updateOrderOfflineTradeMemory(TradeUMS oTradeUMS)
        {
            string tradeMemoryKey = string.Format("{0}_{1}_{2}", oTradeUMS.ScripCode, oTradeUMS.TradeID, oTradeUMS.BSFlag);
            bool isAdded = MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
            if (isAdded)
            {
                MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
                MemoryManager.TradeCount = MemoryManager.TradeCount + 1;
                MemoryManager.SetTradeCount(MemoryManager.TradeCount);
                //update the current dictionary
                MemoryManager.TradeMemoryConDict.TryAdd(MemoryManager.TradeMemoryConDict.Count, oTradeUMS);
                // The trade now sits in TradeMemoryConDict under the dictionary's size before the
                // insert (first trade 0, next 1), and the same object is passed to InvokeAD2TR.
                MemoryManager.InvokeAD2TR(oTradeUMS);
            }
        }
    }

    public class AdminTradeProcessOnlineTrade : BaseTradeProcessor, IResponseProcessor
    {
        public void ProcessResponse(EBaseTradeReply oEBaseAdminTradeReply)
        {
            TradeUMS tradeUMS = new TradeUMS();
            ProcessTrades(oEBaseAdminTradeReply);
            tradeUMS = ProcessRawResponse(oEBaseAdminTradeReply, (int)MessageTypes.ADMIN_ONLINE_TRADE_REPLY);

            // Uses the same key and steps as updateOrderOfflineTradeMemory, but only the parsed
            // trade is stored. Odd-lot trades are not consulted on the online path.
            string tradeMemoryKey = string.Format("{0}_{1}_{2}", tradeUMS.ScripCode, tradeUMS.TradeID, tradeUMS.BSFlag);
            bool isAdded = MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
            if (isAdded)
            {
                MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
                MemoryManager.TradeCount = MemoryManager.TradeCount + 1;
                MemoryManager.SetTradeCount(MemoryManager.TradeCount);
                //update the current dictionary
                MemoryManager.TradeMemoryConDict.TryAdd(MemoryManager.TradeMemoryConDict.Count, tradeUMS);
                MemoryManager.InvokeAD2TR(tradeUMS);
            }
        }
    }
}
