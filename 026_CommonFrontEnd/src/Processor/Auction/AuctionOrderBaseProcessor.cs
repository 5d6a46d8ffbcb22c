/*
 * Holds the shared steps behind the add, modify and delete auction processors and the static hooks
 * through which their results reach the screens. A request gets a tag from the shared counter, and
 * its model is parked in the dummy order memory under that tag. When the reply arrives,
 * ProcessResponse reads it into a temporary model, and CreateOrderObjectOnSuccess copies the
 * reply's time, offer id and codes onto the parked model, which becomes the result.
 * TakeActionOnReplyCode then raises the events and, for modify and delete, sends the next queued
 * request, so a batch runs one reply at a time.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Auction;
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Processor.Auction
{
    public class AuctionOrderBaseProcessor
    {
        #region Events
        /// <summary>
        /// Static, so handlers attached once receive results from every processor instance; each
        /// handler gets the merged order model and a status name.
        /// </summary>
        public static Action<object, string> AuctionOrderResponseReceived;
        public static Action<object, string> AuctionBatchOrderResponseReceived;
        public static Action<object, string> AuctionTouchLine_BatchResponseReceived;
        #endregion
 
        /// <summary>
        /// Returns the parked model for the tag; when the tag is missing it shows a message and
        /// returns an empty new model rather than null.
        /// </summary>
        public AuctionOrderModel FetchAuctionDataFromDummyOrderMemory(uint MessageTag)
        {
            AuctionOrderModel oModel = new AuctionOrderModel();
            try
            {
                if (MemoryManager.AuctionDummyOrderDictionary.ContainsKey(MessageTag))
                {
                    MemoryManager.AuctionDummyOrderDictionary.TryGetValue(MessageTag, out oModel);
                }
                else
                {
                    MessageBox.Show("Backup Data Not Found");
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return oModel;
        }

        /// <summary>
        /// Records the live order under the same key in the backup memory and reports whether the
        /// key was found; a null or empty key shows a message and returns false.
        /// </summary>
        public Boolean AddOrderInAuctionBackUpMemory(string key)
        {
            bool blnEntryExists = false;
            try
            {
                if (string.IsNullOrEmpty(key))
                {
                    MessageBox.Show("Order Backup Key Not Found");
                    return false;
                }

                AuctionOrderModel auctionOrderModel = new AuctionOrderModel();

               if( MainWindowVM.AuctionOrderMemory.TryGetValue(key, out auctionOrderModel))
                {
                    AuctionOrderModel auctionCloneOrderModel = new AuctionOrderModel();
                    // The backup receives the same instance found in the live memory, so it
                    // reflects later changes made to that object.
                    auctionCloneOrderModel = auctionOrderModel;
                    // An earlier backup under the same key is replaced.
                    MemoryManager.AuctionOrderBackupMemory.AddOrUpdate(key, auctionCloneOrderModel, (a, b) => auctionCloneOrderModel);
                    blnEntryExists = true;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return blnEntryExists;
        }

        /// <summary>
        /// Parks a model under its message tag; returns false for a null model, a tag already in
        /// use, or an exception.
        /// </summary>
        public bool AuctionAddInDummyOrderMemory(long Key,AuctionOrderModel omodel)
        {
            
            try
            {
                if (omodel != null)
                    return MemoryManager.AuctionDummyOrderDictionary.TryAdd(Key, omodel);
                else
                    return false;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return false;

        }

        /// <summary>
        /// Bumps the shared counter before reading it, so a counter at 41 yields 42 and the next
        /// call 43; the dummy memory is keyed by these tags and depends on them not repeating.
        /// </summary>
        public uint GetOrderMessageTag()
        {
            UtilityAuctionDetails.GetInstance.MaxAuctionMessageTag++;
            // Convert.ToUInt32 throws for a value that is negative or beyond the unsigned range.
            uint oMessageTag = Convert.ToUInt32(UtilityAuctionDetails.GetInstance.MaxAuctionMessageTag);
            return oMessageTag;
        }

        /// <summary>
        /// Also used for failed replies. The returned object is the parked request model, updated
        /// in place, not the temporary model built by ProcessResponse.
        /// </summary>
        public AuctionOrderModel CreateOrderObjectOnSuccess(EAuctionOrderBaseReply oEorderBaseReply)
        {
            AuctionOrderModel returnValue = null;
            AuctionOrderModel DummyorderModel = null;
            try
            {
                if (oEorderBaseReply != null)
                {
                    returnValue = new AuctionOrderModel();
                    returnValue = ProcessResponse(oEorderBaseReply);
                    // If ProcessResponse returned null for an unknown reply type, this dereference
                    // throws, and the method returns null after logging.
                    DummyorderModel = FetchAuctionDataFromDummyOrderMemory(returnValue.MessageTag);
                    if (DummyorderModel != null)
                    {
                        DummyorderModel.Year_c = returnValue.Year_c;
                        DummyorderModel.Day_c = returnValue.Day_c;
                        DummyorderModel.Month_c = returnValue.Month_c;
                        DummyorderModel.Hour_c = returnValue.Hour_c;
                        DummyorderModel.Minute_c = returnValue.Minute_c;
                        DummyorderModel.Second_c = returnValue.Second_c;
                        DummyorderModel.ScripId_ca = MainWindowVM.AuctionMaster[DummyorderModel.ScripCode_l].ScripId_ca;
                        // Joins the reply's hour, minute and second with colons into the display
                        // time.
                        DummyorderModel.Time = string.Format("{0}:{1}:{2}", returnValue.Hour_c, returnValue.Minute_c, returnValue.Second_c);
                        DummyorderModel.Second_c = returnValue.Second_c;
                        // Only add replies set AUD in ProcessResponse, so modify and delete
                        // replies copy its default value here.
                        DummyorderModel.AUD = returnValue.AUD;
                        DummyorderModel.OfferId_l = returnValue.OfferId_l;
                        // The key is the scrip code and offer id joined by an underscore: scrip
                        // 500325 with offer id 17 gives "500325_17". The order memories are keyed
                        // this way.
                        DummyorderModel.OrderKey_l = DummyorderModel.ScripCode_l + "_" + DummyorderModel.OfferId_l;
                        DummyorderModel.ReplyCode_s = returnValue.ReplyCode_s;
                        DummyorderModel.ReplyText_ca = returnValue.ReplyText_ca;
                    }
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return DummyorderModel;
            
        }
        /// <summary>
        /// Copies the tag, reply code and text, transaction id (as offer id) and timestamp from one
        /// of the three known reply types, chosen by runtime type name; any other type gives null.
        /// </summary>
        public AuctionOrderModel ProcessResponse(EAuctionOrderBaseReply oOrderReply)
        {
            AuctionOrderModel model = null;
            try
            {
                if (oOrderReply != null)
                {
                    if (oOrderReply.GetType().Name == "EADDOrderReply")
                    {
                        var res = oOrderReply as EADDOrderReply;
                        model = new AuctionOrderModel();
                        model.MessageTag = Convert.ToUInt32(res.MsgTag_l);
                        model.ReplyCode_s = res.ReplyCode_s;
                        model.ReplyText_ca = res.ReplyText_ca;
                        model.OfferId_l = res.XActionId_l.ToString();
                        model.Day_c = res.Day_c;
                        model.Month_c = res.Month_c;
                        model.Year_c = res.Year_c;
                        model.Hour_c = res.Hour_c;
                        model.Minute_c = res.Minute_c;
                        model.Second_c = res.Second_c;
                        model.AUD = res.AUDCode;

                    }
                    else if (oOrderReply.GetType().Name == "EUpdateOrderReply")
                    {
                        var res = oOrderReply as EUpdateOrderReply;

                        model = new AuctionOrderModel();
                        model.MessageTag = Convert.ToUInt32(res.MsgTag_l);
                        model.ReplyCode_s = res.ReplyCode_s;
                        model.ReplyText_ca = res.ReplyText_ca;
                        model.OfferId_l = res.XActionId_l.ToString();
                        model.Day_c = res.Day_c;
                        model.Month_c = res.Month_c;
                        model.Year_c = res.Year_c;
                        model.Hour_c = res.Hour_c;
                        model.Minute_c = res.Minute_c;
                        model.Second_c = res.Second_c;

                    }
                    else if (oOrderReply.GetType().Name == "EDeleteOrderReply")
                    {
                        var res = oOrderReply as EDeleteOrderReply;
                        model = new AuctionOrderModel();
                        model.MessageTag = Convert.ToUInt32(res.MsgTag_l);
                        model.ReplyCode_s = res.ReplyCode_s;
                        model.ReplyText_ca = res.ReplyText_ca;
                        model.OfferId_l = res.XActionId_l.ToString();
                        model.Day_c = res.Day_c;
                        model.Month_c = res.Month_c;
                        model.Year_c = res.Year_c;
                        model.Hour_c = res.Hour_c;
                        model.Minute_c = res.Minute_c;
                        model.Second_c = res.Second_c;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return model;
        }

        /// <summary>
        /// For Process it only raises the order event. For Modify and Delete it raises the event,
        /// moves the static index to the next queued order and sends it; when the index reaches the
        /// queue length it resets to 0 and clears the queue. With a queue of three, replies move
        /// the index to 1 and then 2, sending those entries, and the third reply resets everything.
        /// Any other action string raises nothing in the switch.
        /// </summary>
        public void TakeActionOnReplyCode(AuctionOrderModel oOrderModel, string OrderAction)
        {
            try
            {
                if (oOrderModel != null)
                {
                    AuctionOrderRequestProcessor oAuctioOrderRqProcessor = null;

                    switch (OrderAction)
                    {
                        case "Process":
                            if (AuctionOrderResponseReceived != null)
                            {
                                AuctionOrderResponseReceived?.Invoke(oOrderModel, OrderExecutionStatus.AuctionExists.ToString());

                            }
                            break;
                        case "Modify":
                            AuctionOrderResponseReceived?.Invoke(oOrderModel, OrderExecutionStatus.AuctionExists.ToString());
                            AuctionIntermediateVM.indexNo++;
                            oAuctioOrderRqProcessor = new AuctionOrderRequestProcessor(new ModifyAuctionOrder());
                            if (AuctionIntermediateVM.IntermediateAuctionOrderQueue?.Count > 0 && (AuctionIntermediateVM.indexNo < AuctionIntermediateVM.IntermediateAuctionOrderQueue?.Count))
                            {
                                // Queue entries are cast back to AuctionOrderModel, so the queue
                                // must hold only those models.
                                oAuctioOrderRqProcessor.ProcessRequest((AuctionOrderModel)AuctionIntermediateVM.IntermediateAuctionOrderQueue[AuctionIntermediateVM.indexNo]);
                            }
                            else
                            {
                                AuctionIntermediateVM.indexNo = 0;
                                AuctionIntermediateVM.IntermediateAuctionOrderQueue?.Clear();
                            }
                            break;
                        case "Delete":
                            AuctionOrderResponseReceived?.Invoke(oOrderModel, OrderExecutionStatus.AuctionDeleted.ToString());
                            AuctionPendingVM.indexNo++;
                            oAuctioOrderRqProcessor = new AuctionOrderRequestProcessor(new DeleteAuctionOrder());
                            if (AuctionPendingVM.AuctionPendingOfferQueue?.Count > 0 && (AuctionPendingVM.indexNo < AuctionPendingVM.AuctionPendingOfferQueue?.Count))
                            {
                                oAuctioOrderRqProcessor.ProcessRequest((AuctionOrderModel)AuctionPendingVM.AuctionPendingOfferQueue[AuctionPendingVM.indexNo]);
                            }
                            else
                            {
                                AuctionPendingVM.indexNo = 0;
                                AuctionPendingVM.AuctionPendingOfferQueue?.Clear();
                            }
                            break;
                    }

                    // The batch events fire in addition to the switch, whatever the action.
                    if (oOrderModel.IsAuctionBatchOrder)
                    {
                        AuctionBatchOrderResponseReceived?.Invoke(oOrderModel, OrderExecutionStatus.AuctionBatch.ToString());
                    }

                    if(oOrderModel.IsAuctionTouchLine_BatchOrder)
                            AuctionTouchLine_BatchResponseReceived?.Invoke(oOrderModel, OrderExecutionStatus.AuctionTouchLineBatch.ToString());

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
