/*
 * Turns a pending auction offer into a delete request and applies the exchange's reply. As with
 * adds, ConvertRequest gives the model a new tag and parks it in the dummy memory under that tag
 * so the reply can be matched back. Convert copies the scrip code, offer id and the model's own
 * notice number into the request. Replies update the order memory and are passed on as a Delete
 * action, which sends the next offer waiting in the pending queue.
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
    public class DeleteAuctionOrder : AuctionOrderBaseProcessor, IOrderRsProcessor, IAuctionOrderRqProcessor
    {
        public EAuctionOrderBaseRequest ConvertRequest(AuctionOrderModel oOrderModel)
        {
            EAuctionOrderBaseRequest oDelOrderRequest = null;
            try
            {
                if (oOrderModel != null)
                {
                    oOrderModel.MessageTag = GetOrderMessageTag();
                    // A tag already parked makes TryAdd fail, so no request is built and null is
                    // returned after the message.
                    if (AuctionAddInDummyOrderMemory(oOrderModel.MessageTag, oOrderModel))
                    {
                        oDelOrderRequest = Convert(oOrderModel);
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
            return oDelOrderRequest;
        }
        public EAuctionOrderBaseRequest Convert(AuctionOrderModel omodel)
        {

            EDeleteOrderRequest oOrderReq = null;
            if (omodel != null)
            {
                oOrderReq = new EDeleteOrderRequest();
                oOrderReq.ScripCode_l = omodel.ScripCode_l;
                oOrderReq.MsgTag_l = System.Convert.ToInt32(omodel.MessageTag);
                // The tag is set both as the field MsgTag_l and as MessageTag, and the message
                // type is set explicitly for the delete.
                oOrderReq.MessageTag = omodel.MessageTag;
                oOrderReq.MsgType_l = (Int32)MessageType.AUCTION_DELETE;
                // The offer id string becomes the transaction id; null gives 0, and non-numeric
                // text throws.
                oOrderReq.XActionId_l = System.Convert.ToInt32(omodel.OfferId_l);
                // Unlike add and modify, the notice number comes from the model, not from
                // UtilityAuctionDetails.
                oOrderReq.NoticeNo_ca = omodel.NoticeNo_ca;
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
                    if ((oOrderReply as EDeleteOrderReply).ReplyCode_s == (Int32)ReplyType.Sucess)
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);
                        if (oOrderModel.ReplyCode_s == (Int32)ReplyType.Sucess)
                        {

                            oOrderModel.InternalOrderStatus = OrderExecutionStatus.AuctionDeleted.ToString();
                            // Removing then re-adding replaces any entry under the key with the
                            // merged model marked AuctionDeleted. The offer stays in memory with
                            // its new status rather than disappearing.
                            if (MainWindowVM.AuctionOrderMemory.ContainsKey(oOrderModel.OrderKey_l))
                            {
                                MainWindowVM.AuctionOrderMemory.Remove(oOrderModel.OrderKey_l);
                            }
                            if (!MainWindowVM.AuctionOrderMemory.ContainsKey(oOrderModel.OrderKey_l))
                            {
                                MainWindowVM.AuctionOrderMemory.Add(oOrderModel.OrderKey_l, oOrderModel);

                            }
                        }

                    }
                    else
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);
                        // A rejected delete still gets the merged model, marked Deleted, and is
                        // not written to the order memory.
                        oOrderModel.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();
            
                    }

                    TakeActionOnReplyCode(oOrderModel, OrderAction.Delete.ToString());

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
