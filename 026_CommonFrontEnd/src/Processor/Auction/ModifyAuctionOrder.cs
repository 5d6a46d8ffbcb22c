/*
 * Turns a changed auction offer into an update request and applies the exchange's reply.
 * ConvertRequest first records the live order under its scrip_offer key in the backup memory. It
 * then parks the edited model under a new tag in the dummy memory before Convert builds the
 * request from it. A successful reply overwrites the live entry with the merged model, and every
 * reply is passed on as a Modify action, which sends the next order waiting in the intermediate
 * queue.
 */
using System;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System.Windows;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.Processor.Auction
{
    public class ModifyAuctionOrder : AuctionOrderBaseProcessor, IOrderRsProcessor, IAuctionOrderRqProcessor
    {
        public EAuctionOrderBaseRequest ConvertRequest(AuctionOrderModel oAuctionOrderModel)
        {
            EAuctionOrderBaseRequest oAddOrderRequest = null;
            try
            {
                if (oAuctionOrderModel != null)
                {
                    oAuctionOrderModel.MessageTag = GetOrderMessageTag();
                    // An order whose key is not in the live order memory gets a message and a null
                    // request, and no tag is parked for it.
                    if (AddOrderInAuctionBackUpMemory(oAuctionOrderModel.OrderKey_l))
                    {
                        AuctionOrderModel xmodel = new AuctionOrderModel();
                        xmodel = MemoryManager.AuctionOrderBackupMemory[oAuctionOrderModel.OrderKey_l];
                        // A tag already parked makes TryAdd fail, and the method returns null
                        // without a message.
                        if(AuctionAddInDummyOrderMemory(oAuctionOrderModel.MessageTag, oAuctionOrderModel))
                        {
                            oAddOrderRequest = Convert(oAuctionOrderModel);
                        }
                       
                    }
                    else
                    {
                        MessageBox.Show("Dummy Order Entry Not Found");
                    }
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return oAddOrderRequest;
        }
        public EAuctionOrderBaseRequest Convert(AuctionOrderModel omodel)
        {

            EUpdateOrderRequest oOrderReq = null;
            if (omodel != null)
            {
                // Same field mapping as the add request, wrapped as an update; the offer id string
                // must be numeric or null (which gives 0).
                oOrderReq = new EUpdateOrderRequest();
                oOrderReq.ScripCode_l = omodel.ScripCode_l;
                oOrderReq.MsgTag_l = System.Convert.ToInt32(omodel.MessageTag);
                oOrderReq.Qty_l = omodel.OfferQty_l;
                oOrderReq.Rate_l = omodel.OfferRate_l;
                oOrderReq.OfferId_l = System.Convert.ToInt32(omodel.OfferId_l);
                oOrderReq.ClientId_ca = omodel.ClientId_ca;
                oOrderReq.NoticeNo_ca = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                oOrderReq.DelvType_ca = omodel.DelvType_ca;
            }
            return oOrderReq;
        }
        public void ProcessOrderResponse(EAuctionOrderBaseReply oOrderReply)
        {
            try
            {
                string orderKey = string.Empty;
                if (oOrderReply != null)
                {

                    AuctionOrderModel oOrderModel = new AuctionOrderModel();
                    // On success the merged model is marked AuctionExists and replaces the live
                    // entry; on failure it is passed on without a status change.
                    if ((oOrderReply as EUpdateOrderReply).ReplyCode_s == (Int32)ReplyType.Sucess)
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);
                        oOrderModel.InternalOrderStatus = OrderExecutionStatus.AuctionExists.ToString();
                        UpdateOrderInOrderBook(oOrderModel.OrderKey_l, oOrderModel);


                    }
                    else
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);
                    }

                    TakeActionOnReplyCode(oOrderModel, OrderAction.Modify.ToString());

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Only replaces an existing entry; a key missing from the order memory leaves the memory
        /// unchanged rather than adding the model.
        /// </summary>
        private  void UpdateOrderInOrderBook(string key, AuctionOrderModel orderModel)
        {
            if (MainWindowVM.AuctionOrderMemory.ContainsKey(key))
            {
                MainWindowVM.AuctionOrderMemory[key] = orderModel;
              
            }
        }
    }
}
