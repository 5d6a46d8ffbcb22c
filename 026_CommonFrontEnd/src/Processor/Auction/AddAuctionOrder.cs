/*
 * Turns an auction offer entered in the front end into an add-order request and handles the
 * exchange's reply to it. ConvertRequest stamps the model with a new tag from the shared counter
 * and parks it in the dummy order memory under that tag before Convert copies its fields into the
 * request. The reply carries the tag back, and CreateOrderObjectOnSuccess uses it to find the
 * parked model and merge in the reply's time, offer id and reply code. Accepted offers enter the
 * auction order memory, and every reply is passed on as a Process action so listeners are
 * notified.
 */
using System;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System.Windows;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using static CommonFrontEnd.Common.Enumerations;
using System.Linq;
using CommonFrontEnd.ViewModel.Auction;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.Processor.Auction
{
   public class AddAuctionOrder : AuctionOrderBaseProcessor,  IOrderRsProcessor, IAuctionOrderRqProcessor
    {
        public EAuctionOrderBaseRequest ConvertRequest(AuctionOrderModel oOrderModel)
        {
            EAuctionOrderBaseRequest oAddOrderRequest = null;
            try
            {

                oOrderModel.MessageTag = GetOrderMessageTag();
                // TryAdd fails when the tag is already parked, so a repeated tag gives a message
                // box and a null request rather than overwriting the earlier entry.
                if(AuctionAddInDummyOrderMemory(oOrderModel.MessageTag,oOrderModel))
                {
                    oAddOrderRequest = Convert(oOrderModel);
                }
                else
                {
                    MessageBox.Show("Dummy Order Entry Not Found");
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

            EADDOrderRequest oOrderReq = null;
            if (omodel != null)
            {
                oOrderReq = new EADDOrderRequest();
                oOrderReq.ScripCode_l = omodel.ScripCode_l;
                // The tag is unsigned; a value above Int32.MaxValue makes Convert.ToInt32 throw,
                // which ConvertRequest logs before returning null.
                oOrderReq.MsgTag_l = System.Convert.ToInt32(omodel.MessageTag);
                oOrderReq.Qty_l = omodel.OfferQty_l;
                oOrderReq.Rate_l = omodel.OfferRate_l;
                // OfferId_l is held as a string; a null id converts to 0, and a non-numeric one
                // throws.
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
                    // Only the success code counts; any other reply code still builds the merged
                    // model but marks it Deleted and keeps it out of the order memory.
                    if ((new[] { (int)ReplyType.Sucess }).Any(a => a == (oOrderReply as EADDOrderReply).ReplyCode_s))
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);

                        if (oOrderModel.ReplyCode_s == (Int32)ReplyType.Sucess)
                        {
                            oOrderModel.InternalOrderStatus = OrderExecutionStatus.AuctionExists.ToString();
                            // An existing entry under the same scrip_offer key is left untouched
                            // rather than replaced.
                            if (!MainWindowVM.AuctionOrderMemory.ContainsKey(oOrderModel.OrderKey_l))
                            {
                                MainWindowVM.AuctionOrderMemory.Add(oOrderModel.OrderKey_l, oOrderModel);

                            }

                        }

                    }
                    else
                    {
                        oOrderModel = CreateOrderObjectOnSuccess(oOrderReply);
                       oOrderModel.InternalOrderStatus= OrderExecutionStatus.Deleted.ToString();
                    }

                    TakeActionOnReplyCode(oOrderModel, OrderAction.Process.ToString());

                }
            }
            catch(Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
