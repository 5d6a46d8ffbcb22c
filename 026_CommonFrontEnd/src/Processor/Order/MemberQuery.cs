/*
 * Converts front-end market-information queries into exchange request messages, and turns the
 * matching replies into scrip snapshots that update shared memory and open windows. The Convert
 * methods copy fields from a query model into a request entity, and PlaceMemberQuery hands the
 * auction form to the sender controller. Each reply handler copies only the fields that are not
 * int.MinValue and whose text lacks MemberQueryConstants.FieldNulled. It then builds a
 * BroadcastReceiver snapshot or auction record, writes it into BroadcastMasterMemory and fans it
 * out to view models through static callbacks. Afterwards the handlers pull the next scrip from a
 * shared static list, so queued queries go out one reply at a time. Most public methods catch and
 * log their own exceptions instead of throwing.
 */
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Auction;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using BroadcastMaster;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Implements the request and response processor interfaces for regular, auction and odd-lot
    /// market queries. It holds no instance fields. All the state it reads and changes lives in
    /// static members of CommonFunctions, MainWindowVM, AuctionDetVM, BroadcastMasterMemory and
    /// several view models. Any instance behaves the same, but calls from different places share
    /// those lists, counters and flags.
    /// </summary>
    public class MemberQuery : IRequestProcessor, IResponseProcessor, IAuctRequestProcessor, IAucResponseProcessor, IOddLotRequestProcessor, IOddLotResponseProcessor, IOddLotBFResponseProcessor
    {
        #region IAuctRequestProcessor Members
        /// <summary>
        /// Copies the tag, scrip count, scrip code array and filler from the auction query model
        /// into a new EAuctionMarketInfoRequest. If the argument is not a
        /// QEAuctionMarketInfoRequest, the as-cast gives null and the first access throws. The
        /// error is logged and the still-empty request is returned to the caller.
        /// </summary>
        public EBaseRequest ConvertAuc(BaseMemberQuery oBaseTradeRequest)
        {
            EAuctionMarketInfoRequest oAuctionMarketInfoRequest = new EAuctionMarketInfoRequest();
            QEAuctionMarketInfoRequest orderEntereRequest = oBaseTradeRequest as QEAuctionMarketInfoRequest;
            try
            {
                oAuctionMarketInfoRequest.MessageTag = (uint)orderEntereRequest.MessageTag;
                oAuctionMarketInfoRequest.NoOfScrips_s = orderEntereRequest.NoOfScrips_s;
                oAuctionMarketInfoRequest.ScripCodes_la = orderEntereRequest.ScripCodes_la;
                oAuctionMarketInfoRequest.Filler_s = orderEntereRequest.Filler_s;
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
            return oAuctionMarketInfoRequest;
        }

        /// <summary>
        /// Sends the auction market information query of the auction details window.
        /// </summary>
        public int PlaceMemberQuery(BaseMemberQuery oBaseMemberQuery)
        {
            // The query always goes through ConvertAuc, so only auction market requests leave
            // through this method. The int returned by CheckAvailableMemory is passed back
            // unchanged.
            return Controller.SenderController.GetInstance.CheckAvailableMemory(ConvertAuc(oBaseMemberQuery));
        }

        #region ProcessResponseBFResponse
        /// <summary>
        /// Handles an odd-lot detail reply. It reads only the first entry of lstEODDLOTDETBCASTST,
        /// so a message with several entries updates one scrip, and an empty list throws and is
        /// logged. There is no reply-code check here, and no order-book depth is read.
        /// </summary>
        public void ProcessResponseBFResponse(EBaseRequest oBaseMemberQuery)
        {
            try
            {
                // Equals int.MinValue. Each price-like field equal to it is left at the
                // ScripDetails default instead of being copied.
                long CorrectNumericValue = -2147483648;
                BroadcastReceiver.ScripDetails objScripDetails = new BroadcastReceiver.ScripDetails();
                
                EODDLOTDETBCAST entODDLOTDETBCAST = oBaseMemberQuery as EODDLOTDETBCAST;
                EODDLOTDETBCASTST entODDLOTDETBCASTST = (EODDLOTDETBCASTST)entODDLOTDETBCAST.lstEODDLOTDETBCASTST[0];

                // The scrip code is copied without any test because AddingToMasterBroadcastMemory
                // uses it as the dictionary key for this snapshot.
                objScripDetails.ScriptCode_ZalvitroToken_NseToken = entODDLOTDETBCASTST.ScripCode_l;
                if (entODDLOTDETBCASTST.OpenRate_l != CorrectNumericValue)
                {
                    objScripDetails.openRateL = entODDLOTDETBCASTST.OpenRate_l;
                }
                if (entODDLOTDETBCASTST.PrevCloseRate_l != CorrectNumericValue)
                {
                    objScripDetails.PrevcloseRateL = entODDLOTDETBCASTST.PrevCloseRate_l;
                }
                if (entODDLOTDETBCASTST.HighRate_l != CorrectNumericValue)
                {
                    objScripDetails.highRateL = entODDLOTDETBCASTST.HighRate_l;
                }
                if (entODDLOTDETBCASTST.LowRate_l != CorrectNumericValue)
                {
                    objScripDetails.lowRateL = entODDLOTDETBCASTST.LowRate_l;
                }
                // Count-like fields are tested by text instead. The value is turned into a string
                // and skipped when that string contains MemberQueryConstants.FieldNulled.
                if (!entODDLOTDETBCASTST.NoOfTrades_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                {
                    objScripDetails.NoOfTrades = entODDLOTDETBCASTST.NoOfTrades_l;
                }
                if (!entODDLOTDETBCASTST.TradedVolume_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                {
                    // Convert.ToInt32 throws OverflowException for a volume outside the Int32
                    // range. The catch then abandons the whole update, so neither master memory
                    // nor any window sees this reply, and the queue below is not advanced.
                    objScripDetails.TrdVolume = System.Convert.ToInt32(entODDLOTDETBCASTST.TradedVolume_l);
                }
                if (!entODDLOTDETBCASTST.TradedValue_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                {
                    objScripDetails.TrdValue = entODDLOTDETBCASTST.TradedValue_l;
                }
                if (!entODDLOTDETBCASTST.LastTradeQty_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                {
                    objScripDetails.lastTradeQtyL = System.Convert.ToInt32(entODDLOTDETBCASTST.LastTradeQty_l);
                }
                if (entODDLOTDETBCASTST.LastTradeRate_l != CorrectNumericValue)
                {
                    objScripDetails.lastTradeRateL = entODDLOTDETBCASTST.LastTradeRate_l;
                }
                if (entODDLOTDETBCASTST.TClosePrice_l != CorrectNumericValue)
                {
                    objScripDetails.closeRateL = entODDLOTDETBCASTST.TClosePrice_l;
                }
                if (entODDLOTDETBCASTST.LowerCktLmt_l != CorrectNumericValue)
                {
                    objScripDetails.LowerCtLmt = entODDLOTDETBCASTST.LowerCktLmt_l;
                }
                if (entODDLOTDETBCASTST.UpperCktLmt_l != CorrectNumericValue)
                {
                    objScripDetails.UprCtLmt = entODDLOTDETBCASTST.UpperCktLmt_l;
                }
                // Either of these two specific values leaves wtAvgRateL unassigned. Any other
                // value is copied, including int.MinValue, which this field is not tested against.
                if (entODDLOTDETBCASTST.WtAvgRate_l == -1566804069 || entODDLOTDETBCASTST.WtAvgRate_l == -2077252342)
                {
                }
                else
                {
                    objScripDetails.wtAvgRateL = entODDLOTDETBCASTST.WtAvgRate_l;
                }
                if (!(entODDLOTDETBCASTST.MarketType_s == CorrectNumericValue))
                {
                    objScripDetails.MarketType = entODDLOTDETBCASTST.MarketType_s;
                }
                if (!(entODDLOTDETBCASTST.SessionNo_s == CorrectNumericValue))
                {
                    objScripDetails.SessionNo = entODDLOTDETBCASTST.SessionNo_s;
                }
                // LastTradeTime must come out as three colon-separated numbers.
                // AddingToMasterBroadcastMemory splits it on ':' and parses each part as a short,
                // so any other shape throws there and master memory keeps its previous entry.
                objScripDetails.LastTradeTime = string.Format(MemberQueryConstants.TimeKeyPlacement, entODDLOTDETBCASTST.LTPHour_c, entODDLOTDETBCASTST.LTPMin_c, entODDLOTDETBCASTST.LTPSec_c);
                // Five blank BestFive entries keep listBestFive non-null and five long for the
                // consumers below, since nothing in this handler reads depth data.
                objScripDetails.listBestFive = new List<CommonFrontEnd.Model.BestFive>();
                for (int iterator = 0; iterator < 5; iterator++)
                {
                    CommonFrontEnd.Model.BestFive o5 = new CommonFrontEnd.Model.BestFive();
                    objScripDetails.listBestFive.Add(o5);
                }
                // Unit_c goes through its integer code into a character, so a code of 65 becomes
                // 'A'.
                if (!entODDLOTDETBCASTST.Unit_c.ToString().Contains(MemberQueryConstants.FieldNulled))
                {
                    objScripDetails.Unit_c = System.Convert.ToChar(System.Convert.ToInt32(entODDLOTDETBCASTST.Unit_c));
                }

                // Master memory is written before any callback runs, so handlers that read
                // BroadcastMasterMemory already see this snapshot. Callbacks invoked with ?. are
                // skipped when nothing has registered them.
                AddingToMasterBroadcastMemory(objScripDetails);

                BestFiveVM.objBroadCastProcessor_OnBroadCastRecieved(objScripDetails);

                TouchLineProcessor.fncObjScripDetails?.Invoke(objScripDetails);
                  
                TouchLineProcessor.GetInstance.orderEntryDataFromTouchLineInformation(objScripDetails);

                BatchOrderVM.GetInstance.updateBatchCollectionForLTP(objScripDetails);

                InstitutionParentInstructionViewModel.LTPValueForParentInstruction?.Invoke(objScripDetails);

                InstitutionSplitInstructionViewModel.LTPValueForSplitInstruction?.Invoke(objScripDetails);

                InstitutionParentSplitInstructionViewModel.ActionRefresh?.Invoke(objScripDetails);

                // Drains the shared touch-line list until one query is accepted. Each head is sent
                // and removed; a false result moves on to the next scrip, and a true result stops
                // the loop. Only one query is outstanding, and its reply continues the chain.
                // Example: with [A, B, C], if A fails and B succeeds, C stays queued.
                while (CommonFunctions.TouchLineScripQueryList.Count > 0)
                {
                    bool requestResult = CommonFunctions.MarketPicQuery(CommonFunctions.TouchLineScripQueryList[0]);

                    CommonFunctions.TouchLineScripQueryList.RemoveAt(0);

                    if (!requestResult) continue;

                    break;
                }
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }
        #endregion
        #endregion
        #region IRequestProcessor Members
        /// <summary>
        /// Copies the message tag, scrip count and scrip codes from a QUERYPCASMKTINFOREQ model
        /// into the outgoing EQUERYPCASMKTINFOREQ. A model of any other type gives null from the
        /// cast, the exception is logged and an empty request is returned.
        /// </summary>
        public EBaseRequest Convert(BaseMemberQuery oBaseTradeRequest)
        {
            EQUERYPCASMKTINFOREQ oQueryPcasMktInfoReq = new EQUERYPCASMKTINFOREQ();
            QUERYPCASMKTINFOREQ orderEntereRequest = oBaseTradeRequest as QUERYPCASMKTINFOREQ;
            try
            {
                oQueryPcasMktInfoReq.MessageTag = (uint)orderEntereRequest.MessageTag;
                oQueryPcasMktInfoReq.NoOfScrips_s = orderEntereRequest.NoOfScrips_s;
                oQueryPcasMktInfoReq.ScripCodes_la = orderEntereRequest.ScripCodes_la;
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
            return oQueryPcasMktInfoReq;
        }
        #endregion
        #region ProcessResponse
        /// <summary>
        /// Main handler for a market-information reply. Fields are copied, master memory is written
        /// and windows are notified only when ReplyCode_s is zero. The queue drain and the basket
        /// and batch continuation below run for every reply, so a rejected scrip does not halt a
        /// running chain.
        /// </summary>
        public void ProcessResponse(EBaseRequest oBaseMemberQuery)
        {
            try
            {
                long CorrectNumericValue = -2147483648;
                BroadcastReceiver.ScripDetails objScripDetails = new BroadcastReceiver.ScripDetails();
                // A reply of another type makes the cast null and the next line throws. Nothing
                // below then runs, including the queue drain.
                EPCASQUERYMKTINFOREPLY entNcasQuerMktInfoRply = oBaseMemberQuery as EPCASQUERYMKTINFOREPLY;
                objScripDetails.ScriptCode_ZalvitroToken_NseToken = entNcasQuerMktInfoRply.ScripCode_l;
                if (entNcasQuerMktInfoRply.ReplyCode_s == 0)
                {
                    if (entNcasQuerMktInfoRply.OpenRate_l != CorrectNumericValue)
                    {
                        objScripDetails.openRateL = entNcasQuerMktInfoRply.OpenRate_l;
                    }
                    if (entNcasQuerMktInfoRply.CloseRate_l != CorrectNumericValue)
                    {

                        // The reply's CloseRate_l goes into PrevcloseRateL, while TodayClose_l
                        // further down goes into closeRateL.
                        objScripDetails.PrevcloseRateL = entNcasQuerMktInfoRply.CloseRate_l;
                    }
                    if (entNcasQuerMktInfoRply.HighRate_l != CorrectNumericValue)
                    {
                        objScripDetails.highRateL = entNcasQuerMktInfoRply.HighRate_l;
                    }
                    if (entNcasQuerMktInfoRply.LowRate_l != CorrectNumericValue)
                    {
                        objScripDetails.lowRateL = entNcasQuerMktInfoRply.LowRate_l;
                    }
                    if (!entNcasQuerMktInfoRply.NoOfTrades_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.NoOfTrades = entNcasQuerMktInfoRply.NoOfTrades_l;
                    }
                    if (!entNcasQuerMktInfoRply.TradedVolume_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.TrdVolume = entNcasQuerMktInfoRply.TradedVolume_l;
                    }
                    if (!entNcasQuerMktInfoRply.TradedValue_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.TrdValue = entNcasQuerMktInfoRply.TradedValue_l;
                    }
                    if (!entNcasQuerMktInfoRply.LtradeQty_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.lastTradeQtyL = entNcasQuerMktInfoRply.LtradeQty_l;
                    }
                    if (entNcasQuerMktInfoRply.LtradeRate_l != CorrectNumericValue)
                    {
                        objScripDetails.lastTradeRateL = entNcasQuerMktInfoRply.LtradeRate_l;
                    }
                    if (entNcasQuerMktInfoRply.TodayClose_l != CorrectNumericValue)
                    {
                        objScripDetails.closeRateL = entNcasQuerMktInfoRply.TodayClose_l;
                    }
                    // The block-deal reference rate, indicative equilibrium price and quantity,
                    // and total buy and sell quantities are filled here but not by
                    // ProcessResponseBFResponse.
                    if(!entNcasQuerMktInfoRply.BlockDealRefRate_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.BRP = entNcasQuerMktInfoRply.BlockDealRefRate_l;
                    }
                    if (!entNcasQuerMktInfoRply.IndicativeEPrice_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.IndicateEqPrice = entNcasQuerMktInfoRply.IndicativeEPrice_l;
                    }
                    if (!entNcasQuerMktInfoRply.IndicativeEQty_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.IndicateEqQty = entNcasQuerMktInfoRply.IndicativeEQty_l;
                    }
                    if (!entNcasQuerMktInfoRply.TotBuyQty_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.totBuyQtyL = entNcasQuerMktInfoRply.TotBuyQty_l;
                    }
                    if (!entNcasQuerMktInfoRply.TotSellQty_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.totSellQtyL = entNcasQuerMktInfoRply.TotSellQty_l;
                    }
                    if (entNcasQuerMktInfoRply.LowerCktLimit_l != CorrectNumericValue)
                    {
                        objScripDetails.LowerCtLmt = entNcasQuerMktInfoRply.LowerCktLimit_l;
                    }
                    if (entNcasQuerMktInfoRply.UpperCktLimit_l != CorrectNumericValue)
                    {
                        objScripDetails.UprCtLmt = entNcasQuerMktInfoRply.UpperCktLimit_l;
                    }
                    if (entNcasQuerMktInfoRply.WeightedAvg_l == -1566804069 || entNcasQuerMktInfoRply.WeightedAvg_l == -2077252342)
                    {
                    }
                    else
                    {
                        objScripDetails.wtAvgRateL = entNcasQuerMktInfoRply.WeightedAvg_l;
                    }
                    if (!(entNcasQuerMktInfoRply.MarketType_s == CorrectNumericValue))
                    {
                        objScripDetails.MarketType = entNcasQuerMktInfoRply.MarketType_s;
                    }
                    if (!(entNcasQuerMktInfoRply.SessionNo_s == CorrectNumericValue))
                    {
                        objScripDetails.SessionNo = entNcasQuerMktInfoRply.SessionNo_s;
                    }

                    objScripDetails.listBestFive = new List<CommonFrontEnd.Model.BestFive>();
                    // Builds the depth from the first NoOfPricePoint_s entries of
                    // lstPCASBESTRATESOLDGrp. The list must hold at least that many, or indexing
                    // throws and every notification below is skipped. Null entries are left out,
                    // so listBestFive can be shorter than the count, and a count of zero leaves it
                    // empty.
                    for (int i = 0; i < entNcasQuerMktInfoRply.NoOfPricePoint_s; i++)
                    {
                        CommonFrontEnd.Model.BestFive o5 = new CommonFrontEnd.Model.BestFive();
                        var temp2_2 = new cEPCASBESTRATESOLD();
                        {
                            temp2_2 = (cEPCASBESTRATESOLD)entNcasQuerMktInfoRply.lstPCASBESTRATESOLDGrp[i];
                        }
                        if (temp2_2 != null)
                        {
                            if (temp2_2.BuyRate_l != CorrectNumericValue)
                            {
                                o5.BuyRateL = temp2_2.BuyRate_l;
                            }
                            if (temp2_2.BuyQty_l != CorrectNumericValue)
                            {
                                o5.BuyQtyL = temp2_2.BuyQty_l;
                            }
                            if (!temp2_2.NoOfBidBuy_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                            {
                                o5.NoOfBidBuyL = temp2_2.NoOfBidBuy_l;
                            }
                            if (temp2_2.SellRate_l != CorrectNumericValue)
                            {
                                o5.SellRateL = temp2_2.SellRate_l;
                            }
                            if (temp2_2.SellQty_l != CorrectNumericValue)
                            {
                                o5.SellQtyL = temp2_2.SellQty_l;
                            }
                            if (!temp2_2.NoOfBidSell_l.ToString().Contains(MemberQueryConstants.FieldNulled))
                            {
                                o5.NoOfBidSellL = temp2_2.NoOfBidSell_l;
                            }
                            objScripDetails.listBestFive.Add(o5);
                            // The first price point also fills the scrip's top-of-book buy and
                            // sell fields. If entry 0 is null, those stay at their defaults.
                            if (i == 0)
                            {
                                objScripDetails.BuyRateL = o5.BuyRateL;
                                objScripDetails.BuyQtyL = o5.BuyQtyL;
                                objScripDetails.NoOfBidBuyL = o5.NoOfBidBuyL;
                                objScripDetails.SellRateL = o5.SellRateL;
                                objScripDetails.SellQtyL = o5.SellQtyL;
                                objScripDetails.NoOfBidSellL = o5.NoOfBidSellL;
                            }
                        }
                    }

                    objScripDetails.LastTradeTime = string.Format(MemberQueryConstants.TimeKeyPlacement, entNcasQuerMktInfoRply.LTPHour_c, entNcasQuerMktInfoRply.LTPMinute_c, entNcasQuerMktInfoRply.LTPSecond_c);
                    if (!entNcasQuerMktInfoRply.Unit_c.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objScripDetails.Unit_c = System.Convert.ToChar(System.Convert.ToInt32(entNcasQuerMktInfoRply.Unit_c));
                    }
                    // Takes the first character of AlNnFlag_c, or '\0' when the flag is null or
                    // empty. When it equals CharValueY, the scrip code is also registered through
                    // UpdateBlockDealScrip.
                    objScripDetails.BlockDeal_c = (entNcasQuerMktInfoRply.AlNnFlag_c ?? string.Empty).FirstOrDefault();
                    if (objScripDetails.BlockDeal_c == MemberQueryConstants.CharValueY)
                        CommonFunctions.UpdateBlockDealScrip(entNcasQuerMktInfoRply.ScripCode_l);
                    AddingToMasterBroadcastMemory(objScripDetails);

                    BestFiveVM.objBroadCastProcessor_OnBroadCastRecieved(objScripDetails);

                    TouchLineProcessor.fncObjScripDetails?.Invoke(objScripDetails);

                    // AuctionOfferEntryTouchLine is notified from this handler but not from the
                    // odd-lot handler.
                    AuctionOfferEntryVM.AuctionOfferEntryTouchLine?.Invoke(objScripDetails);

                    TouchLineProcessor.GetInstance.orderEntryDataFromTouchLineInformation(objScripDetails);

                    InstitutionParentInstructionViewModel.LTPValueForParentInstruction?.Invoke(objScripDetails);

                    InstitutionSplitInstructionViewModel.LTPValueForSplitInstruction?.Invoke(objScripDetails);

                    InstitutionParentSplitInstructionViewModel.ActionRefresh?.Invoke(objScripDetails);

                    if (BatchOrderVM._GetInstance != null)
                    BatchOrderVM.GetInstance.updateBatchCollectionForLTP(objScripDetails);
                }

                // Same one-at-a-time drain as in ProcessResponseBFResponse. Here it also runs when
                // ReplyCode_s is non-zero.
                while (CommonFunctions.TouchLineScripQueryList.Count > 0)
                {
                    bool requestResult = CommonFunctions.MarketPicQuery(CommonFunctions.TouchLineScripQueryList[0]);

                    CommonFunctions.TouchLineScripQueryList.RemoveAt(0);

                    if (!requestResult) continue;

                    break;
                }

                // Basket continuation. Once SessionNo_s is at or past TradingSessionTypes.Close,
                // the next basket scrip is requested. Before that point an order-entry basket
                // stops: counters and flags are reset, Add and Resubmit are re-enabled and a
                // message names the scrip. A profiling basket keeps going whatever the session.
                if(MainWindowVM.isRequestFromBasket)
                {
                    if(entNcasQuerMktInfoRply.SessionNo_s >= (int)TradingSessionTypes.Close)
                    {
                        RequestSendingInBackGround();
                    }
                    else
                    {
                        if (CommonFunctions.BasketOERequest)
                        {
                            CommonFunctions.BasketOERequestCount = 0;
                            BasketOrderEntryVM.GetInstance.IsAddEnabled = true;
                            BasketOrderEntryVM.GetInstance.IsResubmitEnable = true;
                            MainWindowVM.isRequestFromBasket = false;
                            MainWindowVM.isRequestFromBatch = false;
                            MainWindowVM.IsMarketRequestCompleted = true;

                            // The scrip id is looked up from the code, the contract descriptor and
                            // the segment derived from the same code. It is used only to build the
                            // message text.
                            string scripId = CommonFunctions.GetScripId(entNcasQuerMktInfoRply.ScripCode_l, MemberQueryConstants.ContractDescriptor, CommonFunctions.GetSegmentID(entNcasQuerMktInfoRply.ScripCode_l));
                            MessageBox.Show(MemberQueryConstants.ClickAdd + scripId + MemberQueryConstants.ClickAdd2, ResourceConstants.OPEN_PAGE_TITLE,MessageBoxButton.OK,MessageBoxImage.Hand);

                            // ViewReply is cleared only after the modal message box is dismissed.
                            BasketOrderEntryVM.GetInstance.ViewReply = string.Empty;
                        }
                        else
                        {
                            if (CommonFunctions.BasketProfRequest)
                            {
                                RequestSendingInBackGround();
                            }
                        }
                    }
                  
                }
                
                // Checked separately from the basket flags. The basket stop path sets
                // isRequestFromBatch to false, so a stopped basket does not continue here.
                if (MainWindowVM.isRequestFromBatch)
                {
                    RequestSendingInBackGround();
                }
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }

        /// <summary>
        /// Advances the counter of the active request kind, then resumes the list scan from that
        /// position. Priority is order-entry basket, then profiling basket, then batch, and the
        /// batch path reuses BasketOERequestCount. If none is active, nothing happens. Example:
        /// BasketOERequestCount 2 becomes 3, and scanning starts at ScripCodeLists[3].
        /// </summary>
        private void RequestSendingInBackGround()
        {
            if (CommonFunctions.BasketOERequest)
            {
                CommonFunctions.BasketOERequestCount++;
                RequestSendingInBackGroundThread(CommonFunctions.BasketOERequestCount);
            }
            else if (CommonFunctions.BasketProfRequest)
            {
                CommonFunctions.BasketProfRequestCount++;
                RequestSendingInBackGroundThread(CommonFunctions.BasketProfRequestCount);
            }
            else if (MainWindowVM.isRequestFromBatch)
            {
                CommonFunctions.BasketOERequestCount++;
                RequestSendingInBackGroundThread(CommonFunctions.BasketOERequestCount);
            }
        }

        /// <summary>
        /// Starting at intStart, skips every scrip in ScripCodeLists whose broadcast has already
        /// arrived, advancing the active counter each time. It sends a query for the first scrip
        /// that lacks data and returns; the next reply handled by ProcessResponse resumes the scan.
        /// When the index passes the end, the list is cleared, the counter is reset and the active
        /// mode's follow-up action runs.
        /// </summary>
        private void RequestSendingInBackGroundThread(int intStart)
        {
            var index = intStart;
            // Every path in the body ends in continue or return, so the loop repeats only while
            // already-broadcast scrips are being skipped.
            while (CommonFunctions.ScripCodeLists.Count > 0)
            {
                if (index < CommonFunctions.ScripCodeLists.Count)
                {
                    if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(CommonFunctions.ScripCodeLists[index]))
                    {
                        // The key check is followed by a value search on ScripCode_l, so the
                        // stored snapshot must carry the same code as its key.
                        // AddingToMasterBroadcastMemory keeps the two equal.
                        BroadcastReceiver.ScripDetails objScrip = BroadcastMasterMemory.objScripDetailsConDict.Values.Where(x => x.ScripCode_l == CommonFunctions.ScripCodeLists[index]).FirstOrDefault();
                        // A stored entry without HasBroadcastCome set is treated like a missing
                        // one and gets queried.
                        if (objScrip != null && objScrip.HasBroadcastCome && objScrip.ScripCode_l == CommonFunctions.ScripCodeLists[index])
                        {
                            // The skip advances the same counter that the query paths below use as
                            // the list index, which keeps index and counter equal.
                            if (CommonFunctions.BasketOERequest)
                            {
                                CommonFunctions.BasketOERequestCount++;
                                index = CommonFunctions.BasketOERequestCount;
                            }
                            else if (CommonFunctions.BasketProfRequest)
                            {
                                CommonFunctions.BasketProfRequestCount++;
                                index = CommonFunctions.BasketProfRequestCount;
                            }
                            else if (MainWindowVM.isRequestFromBatch)
                            {
                                CommonFunctions.BasketOERequestCount++;
                                index = CommonFunctions.BasketOERequestCount;
                            }
                            continue;
                        }
                        else
                        {
                            if (CommonFunctions.BasketOERequest)
                            {
                                // isReqSendingContinue being false cancels the scan. The list and
                                // counter are reset, the flag is set back to true and the market
                                // request is marked complete. Only the order-entry path also
                                // re-enables Add.
                                if (MainWindowVM.isReqSendingContinue)
                                    CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketOERequestCount]);
                                else
                                {
                                    index = 0;
                                    CommonFunctions.BasketOERequestCount = 0;
                                    CommonFunctions.ScripCodeLists.Clear();
                                    MainWindowVM.isReqSendingContinue = true;
                                    MainWindowVM.IsMarketRequestCompleted = true;
                                    BasketOrderEntryVM.GetInstance.IsAddEnabled = true;
                                    return;
                                }
                            }
                            else if (CommonFunctions.BasketProfRequest)
                            {
                                if (MainWindowVM.isReqSendingContinue)
                                    CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketProfRequestCount]);
                                else
                                {
                                    index = 0;
                                    CommonFunctions.BasketProfRequestCount = 0;
                                    CommonFunctions.ScripCodeLists.Clear();
                                    MainWindowVM.isReqSendingContinue = true;
                                    MainWindowVM.IsMarketRequestCompleted = true;
                                    return;
                                }
                            }
                            else if (MainWindowVM.isRequestFromBatch)
                            {
                                if (MainWindowVM.isReqSendingContinue)
                                    CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketOERequestCount]);
                                else
                                {
                                    index = 0;
                                    CommonFunctions.BasketOERequestCount = 0;
                                    CommonFunctions.ScripCodeLists.Clear();
                                    MainWindowVM.isReqSendingContinue = true;
                                    MainWindowVM.IsMarketRequestCompleted = true;
                                    return;
                                }
                            }
                        }
                    }
                    else
                    {
                        // The scrip is not in master memory at all. The same send-or-cancel choice
                        // as above applies, with the same counter for each mode.
                        if (CommonFunctions.BasketOERequest)
                        {
                            if (MainWindowVM.isReqSendingContinue)
                                CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketOERequestCount]);
                            else
                            {
                                index = 0;
                                CommonFunctions.BasketOERequestCount = 0;
                                CommonFunctions.ScripCodeLists.Clear();
                                MainWindowVM.isReqSendingContinue = true;
                                BasketOrderEntryVM.GetInstance.IsAddEnabled = true;
                                MainWindowVM.IsMarketRequestCompleted = true;
                                return;
                            }
                        }
                        else if (CommonFunctions.BasketProfRequest)
                        {
                            if (MainWindowVM.isReqSendingContinue)
                                CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketProfRequestCount]);
                            else
                            {
                                index = 0;
                                CommonFunctions.BasketProfRequestCount = 0;
                                CommonFunctions.ScripCodeLists.Clear();
                                MainWindowVM.isReqSendingContinue = true;
                                MainWindowVM.IsMarketRequestCompleted = true;
                                return;
                            }
                        }
                        else if (MainWindowVM.isRequestFromBatch)
                        {
                            if (MainWindowVM.isReqSendingContinue)
                                CommonFunctions.AuctionMemberQueryBF(CommonFunctions.ScripCodeLists[CommonFunctions.BasketOERequestCount]);
                            else
                            {
                                index = 0;
                                CommonFunctions.BasketOERequestCount = 0;
                                CommonFunctions.ScripCodeLists.Clear();
                                MainWindowVM.isReqSendingContinue = true;
                                MainWindowVM.IsMarketRequestCompleted = true;
                                return;
                            }
                        }
                    }
                }
                else
                {
                    // All scrips are covered. The list is cleared, the counter reset, and the
                    // active mode's follow-up runs: addbtnClick for order entry,
                    // AddScripCalculation with the stored selection for profiling, or
                    // PageUp_DownPress for batch.
                    index = 0;
                    CommonFunctions.ScripCodeLists.Clear();
                    if (CommonFunctions.BasketOERequest)
                    {
                        CommonFunctions.BasketOERequestCount = 0;
                        BasketOrderEntryVM.GetInstance.addbtnClick();
                    }
                    else if (CommonFunctions.BasketProfRequest)
                    {
                        CommonFunctions.BasketProfRequestCount = 0;
                        BasketProfilingVM.GetInstance.AddScripCalculation(BasketProfilingVM.SelectedItem, BasketProfilingVM.Shares, BasketProfilingVM.Mode);
                    }
                    else if (MainWindowVM.isRequestFromBatch)
                    {
                        CommonFunctions.BasketOERequestCount = 0;
                        BatchOrderVM.GetInstance.PageUp_DownPress();
                    }
                }
                // Reached after a query is sent or the list is finished. Only the skip path loops.
                return;
            }
        }

        #endregion
        #region ProcessResponseAuc
        /// <summary>
        /// Handles an auction market-information reply. On a zero ReplyCode_s it copies the auction
        /// fields and the best-offer entries into a model record, which SubScribeScripMetaData
        /// stores and queues. The auction touch-line list is then drained whatever the reply code.
        /// </summary>
        public void ProcessResponseAuc(EBaseRequest oBaseMemberQuery)
        {
            try
            {
                long CorrectNumericValue = -2147483648;
                CommonFrontEnd.Model.AUCTIONMPBDETNFCAST objAuctionMPBDETNFCAST = new CommonFrontEnd.Model.AUCTIONMPBDETNFCAST();
                EAuctionMarketInfoReply entAuciotnMarketInfoRply = oBaseMemberQuery as EAuctionMarketInfoReply;
                objAuctionMPBDETNFCAST.InstrumentCode_l = entAuciotnMarketInfoRply.ScripCode_l;

                if (entAuciotnMarketInfoRply.ReplyCode_s == 0)
                {
                    if (entAuciotnMarketInfoRply.CummQty_l != CorrectNumericValue)
                    {
                        objAuctionMPBDETNFCAST.CumulativeQty_l = entAuciotnMarketInfoRply.CummQty_l;
                    }
                    if (entAuciotnMarketInfoRply.CutOffRate_l != CorrectNumericValue)
                    {
                        objAuctionMPBDETNFCAST.CutoffRate_l = entAuciotnMarketInfoRply.CutOffRate_l;
                    }
                    if(entAuciotnMarketInfoRply.CeilPrice_l != CorrectNumericValue)
                    {
                        objAuctionMPBDETNFCAST.CeilPrice_l = entAuciotnMarketInfoRply.CeilPrice_l;
                    }
                    if(entAuciotnMarketInfoRply.AucQty_l != CorrectNumericValue)
                    {
                        objAuctionMPBDETNFCAST.AuctionQty_l = entAuciotnMarketInfoRply.AucQty_l;
                    }
                    if (!entAuciotnMarketInfoRply.NoOfRecs_s.ToString().Contains(MemberQueryConstants.FieldNulled))
                    {
                        objAuctionMPBDETNFCAST.NoOfRecs_s = entAuciotnMarketInfoRply.NoOfRecs_s;
                    }
                    if(entAuciotnMarketInfoRply.NoticeNo_ca != null)
                    {
                        objAuctionMPBDETNFCAST.NoticeNumber_ca = entAuciotnMarketInfoRply.NoticeNo_ca;
                    }
                    if (entAuciotnMarketInfoRply.FloorPrice_l != CorrectNumericValue)
                    {
                        objAuctionMPBDETNFCAST.FloorPrice_l = entAuciotnMarketInfoRply.FloorPrice_l;
                    }
                    objAuctionMPBDETNFCAST.DetBestCutOffRates_sa = new List<BroadcastReceiver.AMPBESTCUT_OFF_RATES>();
                    // The offer list must hold at least five entries, or indexing throws and the
                    // record is never stored. Null entries are dropped, so DetBestCutOffRates_sa
                    // can have fewer than five. Each OfferRate_l lands in CutOffRate_l.
                    for (int iterator = 0; iterator < 5; iterator++)
                    {
                        EBESTOFFERRATE offeredRates = new EBESTOFFERRATE();
                        offeredRates = (EBESTOFFERRATE)entAuciotnMarketInfoRply.lstBESTOFFERRATE[iterator];
                        BroadcastReceiver.AMPBESTCUT_OFF_RATES CutOffRatesItem = new BroadcastReceiver.AMPBESTCUT_OFF_RATES();
                        if (offeredRates != null)
                        {
                            if (offeredRates.OfferRate_l != CorrectNumericValue)
                            {
                                CutOffRatesItem.CutOffRate_l = offeredRates.OfferRate_l;
                            }
                            if (offeredRates.OfferQty_l != CorrectNumericValue)
                            {
                                CutOffRatesItem.OfferQty_l = offeredRates.OfferQty_l;
                            }
                            objAuctionMPBDETNFCAST.DetBestCutOffRates_sa.Add(CutOffRatesItem);
                        }
                    }
                    SubScribeScripMetaData(objAuctionMPBDETNFCAST);
                }
                // Skips scrips whose auction broadcast has already arrived, and sends a query only
                // for the first one lacking it, removing it before stopping. Example: with [A, B],
                // where A was broadcast and B was not, A is dropped, B is queried and removed, and
                // the loop ends.
                while (AuctionDetVM.TouchLineScripQueryList_Auction.Count > 0)
                {
                    BroadcastReceiver.AUCTIONMPBDETNFCAST objScrip = BroadcastMasterMemory.objScripDetailsConDictAuction.Values.Where(x => x.InstrumentCode_l == AuctionDetVM.TouchLineScripQueryList_Auction[0]).FirstOrDefault();
                    if (objScrip != null && objScrip.HasBroadcastCome && objScrip.InstrumentCode_l == AuctionDetVM.TouchLineScripQueryList_Auction[0])
                    {
                        AuctionDetVM.TouchLineScripQueryList_Auction.RemoveAt(0);
                        continue;
                    }
                    else
                    {
                        AuctionDetVM.AuctionMemberQueryBF(AuctionDetVM.TouchLineScripQueryList_Auction[0]);
                        AuctionDetVM.TouchLineScripQueryList_Auction.RemoveAt(0);
                        break;
                    }
                }
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }
        
        /// <summary>
        /// Copies a model auction record into a BroadcastReceiver.AUCTIONMPBDETNFCAST, keeping only
        /// the non-null cut-off entries. It then stores the record in objScripDetailsConDictAuction
        /// under its instrument code, replacing or adding. AuctionTradingSession_s and
        /// AuctionNumber_s are copied across, but ProcessResponseAuc does not set them on the
        /// model.
        /// </summary>
        private void SubScribeScripMetaData(CommonFrontEnd.Model.AUCTIONMPBDETNFCAST oAuctionMPBDETNFCAST)
        {
            try
            {

                BroadcastReceiver.AUCTIONMPBDETNFCAST oMpbDetNfCast = new BroadcastReceiver.AUCTIONMPBDETNFCAST();


                oMpbDetNfCast.InstrumentCode_l = oAuctionMPBDETNFCAST.InstrumentCode_l;
                oMpbDetNfCast.NoOfRecs_s = oAuctionMPBDETNFCAST.NoOfRecs_s;
                oMpbDetNfCast.FloorPrice_l = oAuctionMPBDETNFCAST.FloorPrice_l;
                oMpbDetNfCast.CutoffRate_l = oAuctionMPBDETNFCAST.CutoffRate_l;
                oMpbDetNfCast.CumulativeQty_l = oAuctionMPBDETNFCAST.CumulativeQty_l;
                oMpbDetNfCast.AuctionTradingSession_s = oAuctionMPBDETNFCAST.AuctionTradingSession_s;
                oMpbDetNfCast.CeilPrice_l = oAuctionMPBDETNFCAST.CeilPrice_l;
                oMpbDetNfCast.AuctionQty_l = oAuctionMPBDETNFCAST.AuctionQty_l;
                oMpbDetNfCast.AuctionNumber_s = oAuctionMPBDETNFCAST.AuctionNumber_s;

                oMpbDetNfCast.DetBestCutOffRates_sa = new BroadcastReceiver.AMPBESTCUT_OFF_RATES[oMpbDetNfCast.DetBestCutOffRates_sa.Count()];
                List<BroadcastReceiver.AMPBESTCUT_OFF_RATES> tempbestCutOffRatesFIlter = new List<BroadcastReceiver.AMPBESTCUT_OFF_RATES>();
                for (int intCnt = oAuctionMPBDETNFCAST.DetBestCutOffRates_sa.Count(), tempCounter = 0; tempCounter < intCnt; tempCounter++)
                {
                    BroadcastReceiver.AMPBESTCUT_OFF_RATES objCutOffRates = new BroadcastReceiver.AMPBESTCUT_OFF_RATES();

                    BroadcastReceiver.AMPBESTCUT_OFF_RATES objBestCutOffRates = new BroadcastReceiver.AMPBESTCUT_OFF_RATES();
                    objBestCutOffRates = oAuctionMPBDETNFCAST.DetBestCutOffRates_sa[tempCounter];
                    if (objBestCutOffRates != null)
                    {
                        objCutOffRates.CutOffRate_l = objBestCutOffRates.CutOffRate_l;
                        objCutOffRates.OfferQty_l = objBestCutOffRates.OfferQty_l;

                        tempbestCutOffRatesFIlter.Add(objCutOffRates);
                    }
                }
                oMpbDetNfCast.DetBestCutOffRates_sa = tempbestCutOffRatesFIlter.ToArray();
                if (BroadcastMasterMemory.objScripDetailsConDictAuction != null && BroadcastMasterMemory.objScripDetailsConDictAuction.Keys.Contains(oMpbDetNfCast.InstrumentCode_l))
                {

                    // Both branches enqueue, so every stored reply is also placed on
                    // SubscribeScripQueue_Auction, including updates to an instrument already
                    // known.
                    BroadcastMasterMemory.objScripDetailsConDictAuction[oMpbDetNfCast.InstrumentCode_l] = oMpbDetNfCast;
                    SubscribeList.SubscribeScripMemory.SubscribeScripQueue_Auction.Enqueue(oMpbDetNfCast);
                }

                else
                {
                    BroadcastMasterMemory.objScripDetailsConDictAuction.TryAdd(oMpbDetNfCast.InstrumentCode_l, oMpbDetNfCast);
                    SubscribeList.SubscribeScripMemory.SubscribeScripQueue_Auction.Enqueue(oMpbDetNfCast);

                }


            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }


        #region IOddLotRequestProcessor Members
        /// <summary>
        /// Copies the tag, scrip code, upper limit quantity and MsgTag_l from an
        /// EOddLotQueryRequestMemQuery into a new EOddLotQueryRequest. MessageTag and MsgTag_l are
        /// separate fields and both are carried over. A model of another type leaves the request
        /// empty after the logged exception.
        /// </summary>
        public EBaseRequest ConvertOddLot(BaseMemberQuery oBaseTradeRequest)
        {
            EOddLotQueryRequest oQueryPcasMktInfoReq = new EOddLotQueryRequest();
            EOddLotQueryRequestMemQuery orderEntereRequest = oBaseTradeRequest as EOddLotQueryRequestMemQuery;
            try
            {
                oQueryPcasMktInfoReq.MessageTag = (uint)orderEntereRequest.MessageTag;
                oQueryPcasMktInfoReq.ScripCode_l = orderEntereRequest.ScripCode_l;
                oQueryPcasMktInfoReq.UpperLmtQty_l = orderEntereRequest.UpperLmtQty_l;
                oQueryPcasMktInfoReq.MsgTag_l = orderEntereRequest.MsgTag_l;
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
            return oQueryPcasMktInfoReq;
        }
        #endregion
        #region ProcessResponseOddLot
        /// <summary>
        /// Acts only on a zero reply code: it sets the grab window's reply text and shows the same
        /// text in a message box. A non-zero reply changes nothing and shows nothing to the user.
        /// </summary>
        public void ProcessResponseOddLot(EBaseRequest oBaseMemberQuery)
        {
            try
            {
                EOddLotQueryReply entNcasQuerMktInfoRply = oBaseMemberQuery as EOddLotQueryReply;
                if (entNcasQuerMktInfoRply.ReplyCode_s == 0)
                {
                    GrabOddLotOrderEntryVM.GetInsatance.ReplyTxt = MemberQueryConstants.ClickGrabOrder;

                    MessageBoxHelper.ShowMessageBox(MemberQueryConstants.ClickGrabOrder, MemberQueryConstants.ClickGrabHeader, MessageBoxButton.OK);
                }
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }
        #endregion
        #endregion

        /// <summary>
        /// Maps the front-end ScripDetails fields onto the BroadcastReceiver.ScripDetails names
        /// held in BroadcastMasterMemory, then stores the new object under the scrip code. The
        /// entry is replaced, not merged, so fields the reply did not carry lose any earlier stored
        /// value.
        /// </summary>
        public void AddingToMasterBroadcastMemory(BroadcastReceiver.ScripDetails objScripDetails)
        {
            try
            {
                BroadcastReceiver.ScripDetails objScripDetailsNew = new BroadcastReceiver.ScripDetails();
                objScripDetailsNew.ScripCode_l = objScripDetails.ScriptCode_ZalvitroToken_NseToken;
                objScripDetailsNew.OpenRate_l = objScripDetails.openRateL;
                // PrevcloseRateL is narrowed to int here, and MarketType and SessionNo to short
                // further down.
                objScripDetailsNew.PrevClosePrice_l = (int)objScripDetails.PrevcloseRateL;
                objScripDetailsNew.HighRate_l = objScripDetails.highRateL;
                objScripDetailsNew.LowRate_l = objScripDetails.lowRateL;
                objScripDetailsNew.NoOfTrades_l = objScripDetails.NoOfTrades;
                objScripDetailsNew.TradedVolume_l = (long)objScripDetails.TrdVolume;
                objScripDetailsNew.TradedValue_l = (long)objScripDetails.TrdValue;
                objScripDetailsNew.LastTradeQty_l = (long)objScripDetails.lastTradeQtyL;
                objScripDetailsNew.LastTradeRate_l = objScripDetails.lastTradeRateL;
                objScripDetailsNew.CloseRate_l = objScripDetails.closeRateL;
                objScripDetailsNew.BRP = objScripDetails.BRP;
                objScripDetailsNew.IndicativeEqPrice_l = objScripDetails.IndicateEqPrice;
                objScripDetailsNew.IndicativeEqQuantity_l = objScripDetails.IndicateEqQty;
                objScripDetailsNew.TotBuyQty_l = objScripDetails.totBuyQtyL;
                objScripDetailsNew.TotSellQty_l = objScripDetails.totSellQtyL;
                objScripDetailsNew.LowerCktLmt_l = objScripDetails.LowerCtLmt;
                objScripDetailsNew.UpperCktLmt_l = objScripDetails.UprCtLmt;
                objScripDetailsNew.WtAvgRate_l = objScripDetails.wtAvgRateL;
                objScripDetailsNew.MarketType_s = (short)objScripDetails.MarketType;
                objScripDetailsNew.SessionNo_s = (short)objScripDetails.SessionNo;
                // LastTradeTime is split for each part. Fewer than three parts, or a part that is
                // not numeric, throws here, and nothing is stored. Example: "09:15:30" gives 9, 15
                // and 30.
                objScripDetailsNew.LTP_HH_s = short.Parse(objScripDetails.LastTradeTime.Split(':')[0]);
                objScripDetailsNew.LTP_MM_s = short.Parse(objScripDetails.LastTradeTime.Split(':')[1]);
                objScripDetailsNew.LTP_SS_s = short.Parse(objScripDetails.LastTradeTime.Split(':')[2]);
                objScripDetailsNew.Unit_c = objScripDetails.Unit_c;
                // The segment is derived from the scrip code, not taken from the reply.
                objScripDetailsNew.Segment = CommonFunctions.GetBroadcastSegmentFromScripCode(objScripDetailsNew.ScripCode_l);
                // BlockDeal_c is set to 'Y' only on a match; otherwise it keeps the new object's
                // default.
                if(objScripDetails.BlockDeal_c == MemberQueryConstants.CharValueY) 
                    objScripDetailsNew.BlockDeal_c = 'Y';
                objScripDetailsNew.Det = new BroadcastReceiver.BestFive[objScripDetailsNew.Det.Count()];
                List<BroadcastReceiver.BestFive> objBestFives = new List<BroadcastReceiver.BestFive>();
                // Null depth entries are dropped, so Det holds one BroadcastReceiver.BestFive per
                // non-null entry. That is five blanks from the odd-lot path, or up to
                // NoOfPricePoint_s from ProcessResponse.
                for (int intCnt = objScripDetails.listBestFive.Count(), tempCounter = 0; tempCounter < intCnt; tempCounter++)
                {
                    BroadcastReceiver.BestFive objBestF = new BroadcastReceiver.BestFive();
                    CommonFrontEnd.Model.BestFive objBestBroadcast = new CommonFrontEnd.Model.BestFive();
                    objBestBroadcast = objScripDetails.listBestFive[tempCounter];
                    if (objBestBroadcast != null)
                    {
                        objBestF.BuyRate_l = objBestBroadcast.BuyRateL;
                        objBestF.BuyQty_l = objBestBroadcast.BuyQtyL;
                        objBestF.NoOfBidBuy_l = objBestBroadcast.NoOfBidBuyL;
                        objBestF.SellQty_l = objBestBroadcast.SellQtyL;
                        objBestF.SellRate_l = objBestBroadcast.SellRateL;
                        objBestF.NoOfBidSell_l = objBestBroadcast.NoOfBidSellL;

                        objBestFives.Add(objBestF);
                    }
                }
                objScripDetailsNew.Det = objBestFives.ToArray();
                if (BroadcastMasterMemory.objScripDetailsConDict != null && BroadcastMasterMemory.objScripDetailsConDict.Keys.Contains(objScripDetails.ScriptCode_ZalvitroToken_NseToken))
                {
                    BroadcastMasterMemory.objScripDetailsConDict[objScripDetails.ScriptCode_ZalvitroToken_NseToken] = objScripDetailsNew;
                }
                else
                {
                    // If the key appears between the check and this call, TryAdd returns false and
                    // this snapshot is not stored.
                    BroadcastMasterMemory.objScripDetailsConDict.TryAdd(objScripDetails.ScriptCode_ZalvitroToken_NseToken, objScripDetailsNew);
                }
            }
            catch (Exception ErrorMsg)
            {
                ExceptionUtility.LogError(ErrorMsg, (int)ErrorSeverity.Critical, (int)LogType.ApplicationLog);
            }
        }
    }
}
