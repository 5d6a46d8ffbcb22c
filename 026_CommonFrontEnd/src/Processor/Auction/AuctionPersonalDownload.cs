/*
 * Fills the auction scrip master from the reverse-auction reply of the personal download.
 * ProcessResponse passes the reply on with the ReverseAuction message code. Each group entry is
 * then copied into an AuctionScripMasterModel and stored in MainWindowVM.AuctionMaster under its
 * scrip code. The same code is also registered in the auction subscribe list with UpdateFlag_s 1.
 * Each method catches and logs its errors rather than throwing them.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using SubscribeList;
using System;
using System.Collections.Generic;
using System.Windows;

namespace CommonFrontEnd.Processor.Auction
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    // The personal download's totals over all segments, read under another name.
    using IdexGlobal = CommonFrontEnd.Global.GlobalDataSource;
    public class AuctionPersonalDownload : IAuctionRequestProcessor, IPersonalProcessorAuction
    {


        /// <summary>
        /// Returns a new connection request that carries only the MessageTag of the given one; all
        /// other fields keep their defaults.
        /// </summary>
        public EAuctionOrderBaseRequest Convert(EAUCTIONCONNREQ oOrderRequest)
        {
            EAUCTIONCONNREQ EOrderRequest = oOrderRequest;
            EAUCTIONCONNREQ oeBaseRequest = new EAUCTIONCONNREQ();

            try
            {
                oeBaseRequest.MessageTag = EOrderRequest.MessageTag;
            }
            catch (Exception ex)
            {
                // A null input makes the copy throw; the error is logged and the new request is
                // still returned with a default tag.
                ExceptionUtility.LogError(ex, (int)eMODULES._COMMON, (int)eFILENAME.MARKET_DEPTH_DETAILS);
            }
            return oeBaseRequest;
        }
        public EorderBaseRequest AuctionConvert(AuctionScripMasterModel oOrderModel)
        {
            EOrderRequest EOrderRequest = null;

            try
            {
                if (oOrderModel != null)
                {
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)eMODULES._COMMON, (int)eFILENAME.MARKET_DEPTH_DETAILS);
            }
            finally
            {
            }
            return EOrderRequest;
        }
        public void ProcessResponse(EScripDetailUMS oEorderBaseReply)
        {

            try
            {
                // The message code is fixed to ReverseAuction, so the reply is always read as
                // scrip detail.
                AuctionPersonalDownloadResponse(oEorderBaseReply, (int)PacketFields.MsgCode.ReverseAuction);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)eMODULES._COMMON, (int)eFILENAME.MARKET_DEPTH_DETAILS);
            }
        }

        internal static void AuctionPersonalDownloadResponse(EScripDetailUMS oeBaseReply, int nMsgCodde)
        {
            try
            {
                EScripDetailUMS ScripDetailUMS = null;
                EOrderNomralUMS OrderNomralUMS = null;
                // Only ReverseAuction makes ScripDetailUMS non-null; for any other code the loop
                // below is skipped.
                if (nMsgCodde == (int)PacketFields.MsgCode.ReverseAuction)
                {
                    ScripDetailUMS = oeBaseReply as EScripDetailUMS;
                }
                else if (nMsgCodde == (int)PacketFields.MsgCode.RecAmendOrder)
                {
                    ViewModel.MainWindowVM.objLogOnStatus[SessionData.GETInstance.SegmentIndex].RetOrdersDwnldCount += ScripDetailUMS.NoOfRecords_l;
                    IdexGlobal.GetInstance.ReturnOrdersCount += ScripDetailUMS.NoOfRecords_l;
                }

                // A null or empty group list adds nothing to the master or subscribe list.
                if (ScripDetailUMS != null && ScripDetailUMS.lstScripDetailUMSGRP != null && ScripDetailUMS.lstScripDetailUMSGRP.Count > 0)
                {
                    int nCount = ScripDetailUMS.lstScripDetailUMSGRP.Count;
                    for (int i = 0; i < nCount; i++)
                    {

                        AuctionScripMasterModel scripMasterModel = new AuctionScripMasterModel();


                        EScripDetailUMSGRP oScrip = new EScripDetailUMSGRP();
                        // A null element or one of another type makes this cast or the copies
                        // below throw. The catch then logs the error, the remaining elements are
                        // skipped, and entries already added stay in place.
                        oScrip = (EScripDetailUMSGRP)ScripDetailUMS.lstScripDetailUMSGRP[i];

                        if (oScrip != null)
                        {
                        }


                        scripMasterModel.ScripCode_l = oScrip.ScripCode_l;
                        scripMasterModel.CutOffRate_l = oScrip.CutOffRate_l;
                        scripMasterModel.HawalaRate_l = oScrip.HawalaRate_l;
                        scripMasterModel.ClosingRate_l = oScrip.ClosingRate_l;
                        scripMasterModel.CloseOutRate_l = oScrip.CloseOutRate_l;
                        scripMasterModel.FloorPrice_l = oScrip.FloorPrice_l;
                        scripMasterModel.AuctionQty_l = oScrip.AuctionQty_l;
                        scripMasterModel.MktLot_l = oScrip.MktLot_l;
                        scripMasterModel.Tick_s = oScrip.Tick_s;
                        scripMasterModel.ScripId_ca = oScrip.ScripId_ca;
                        scripMasterModel.ScripName_ca = oScrip.ScripName_ca;
                        scripMasterModel.GroupName_c = oScrip.GroupName_c;
                        // The settlement number comes from the reply header, so every scrip in one
                        // reply gets the same value.
                        scripMasterModel.SettlementNo_s = (int)ScripDetailUMS.SettlementNo_s;

                        // The first entry for a scrip code wins. For example, codes 500100,
                        // 500200, 500100 give two master entries, and the third is dropped without
                        // being subscribed again. The same holds across later replies.
                        if (!MainWindowVM.AuctionMaster.ContainsKey(scripMasterModel.ScripCode_l))
                        {
                            MainWindowVM.AuctionMaster.Add(scripMasterModel.ScripCode_l, scripMasterModel);

                            SubscribeList.SubscribeScrip_Auction objSubScripProperty = new SubscribeList.SubscribeScrip_Auction();
                            objSubScripProperty.ScripCode_l = scripMasterModel.ScripCode_l;
                            objSubScripProperty.UpdateFlag_s = 1;


                            // A code already in the subscribe list keeps its existing entry, and
                            // the new one with UpdateFlag_s 1 is discarded.
                            if (SubscribeScripMemory.objMasterSubscribeScrip_Auction.ContainsKey(scripMasterModel.ScripCode_l))
                            {

                            }
                            else
                            {
                                SubscribeScripMemory.objMasterSubscribeScrip_Auction.TryAdd(scripMasterModel.ScripCode_l, objSubScripProperty);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)eMODULES._COMMON, (int)eFILENAME.MARKET_DEPTH_DETAILS);
            }
        }
    }
}
