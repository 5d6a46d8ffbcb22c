/*
 * Turns order input from the screens into backend request structures and hands them to the sender.
 * Each instance is built around one of two converter interfaces, and each public method uses only
 * its own: the OrderNomralRequest overload uses the IOrderRequestProcessor, and the two OrderModel
 * methods use the IOrderRqProcessor. Before an OrderModel is sent, a limit check against the order
 * audit memory runs. If it fails, nothing is sent and the batch, basket, slicing or odd lot screen
 * is put back with the reply text. BOW requests go through their own converter and BowProcessor.
 * Exceptions are logged; the bool methods then return false.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.BOWMessageStructure;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Text;
using BOWOrderRequest = BroadcastReceiver.BOWOrderRequest;
using system = System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GETAccess = MarketWatch.Shared.SessionData;
    // The odd lot order entry (screen 12), which shows the reply to its order.
    using TradeConfirmViewModel = CommonFrontEnd.ViewModel.Order.OddLotOrderEntryVM;
    public class OrderRequestProcessor
    {

        /// <summary>
        /// Set only by the first constructor and used only by the OrderNomralRequest overload of
        /// ProcessRequest.
        /// </summary>
        IOrderRequestProcessor orderProc;
        /// <summary>
        /// Set only by the second constructor and used by both OrderModel methods, ProcessRequest
        /// and ProcessBOWRequest.
        /// </summary>
        IOrderRqProcessor orderRqProc;

        public OrderRequestProcessor(IOrderRequestProcessor Processor)
        {
            orderProc = Processor;
        }

        public OrderRequestProcessor(IOrderRqProcessor Processor)
        {
            orderRqProc = Processor;
        }
        /// <summary>
        /// this method used to process any order request from frontend to backend
        /// eg: order,modorder,cannelorder,order for eseprd, location
        /// </summary>
        /// <param name="oOrderRequest"></param>
        public void ProcessRequest(OrderNomralRequest oOrderRequest, int MessageType = 0)
        {
            try
            {
                // The four listed message types are copied into the session's RequestedMessage.
                // Any other value, including the default 0, writes 0, so a type stored by an
                // earlier request is not carried into this one.
                switch (MessageType)
                {
                    case 1092:
                        GETAccess.GETInstance.RequestedMessage = 1092;
                        break;
                    case 1170:
                        GETAccess.GETInstance.RequestedMessage = 1170;
                        break;
                    case 1097:
                        GETAccess.GETInstance.RequestedMessage = 1097;
                        break;
                    case 1173:
                        GETAccess.GETInstance.RequestedMessage = 1173;
                        break;

                    default:
                        GETAccess.GETInstance.RequestedMessage = 0;
                        break;
                }
                // RequestedMessage is already set at this point, before the request is converted
                // and sent.
                EorderBaseRequest EorderBase = orderProc.Convert(oOrderRequest); //Process the equest
                // The sender's return value is ignored here, while the OrderModel overload checks
                // it for 1001.
                SenderController.GetInstance.CheckAvailableMemory(EorderBase); //Send the request to sender
            }
            catch (Exception ex)
            {
                // The caller gets no signal of failure; the error is only logged, with -1 as the
                // second argument.
                ExceptionUtility.LogError(ex, -1);
            }
        }

        /// <summary>
        /// Send Order request processed.
        /// </summary>
        /// <param name="oOrderModel"></param>
        /// <returns></returns>
        public bool ProcessRequest(OrderModel oOrderModel)
        {
            // Stays true whenever the order reaches the sender, whatever the sender returns. It
            // becomes false only when the limit check fails or an exception is caught.
            bool result = true;
            try
            {
                // Timing messages are written only while order logging is switched ON.
                if (MemoryManager.LoggingOrder == MainWindowVM.LoadingScreenLog.ON)
                {
                    StopwatchUtility.LogMessage("When once the Submitt button had been clicked");
                }
                // A false result rejects the order before conversion. Nothing is sent, the calling
                // screen is restored and the method returns false.
                if (!CommonFunctions.ValidateLimit("ValidateLimit", oOrderModel.Mode, Limit.ORDAUD,
                    oOrderModel.Segment, oOrderModel)) //check in order audit memory
                {
                    // The screens are put back in a step of their own (see ScreenUpdate).
                    CommonFunctions.ScreenUpdate(() =>
                    {
                    #region Batch Order
                    // Puts the batch screen back into its editable state. Its buttons are
                    // re-enabled, bulk price and auto submit are unchecked, and the batch is
                    // marked as no longer in process. A still-running auto-submit thread is
                    // aborted so it stops submitting.
                    if (oOrderModel.IsBatchOrder)
                    {
                        BatchOrderVM.GetInstance.RemoveCommonFunction();
                        BatchOrderVM.GetInstance.EnableMainStackButtons(false, true);
                        BatchOrderVM.GetInstance.EnableDisableBatchOrderButtons(true);
                        BatchOrderVM.GetInstance.EnableDisableModButtons(true);
                        BatchOrderVM.GetInstance.isFastEntryEnabled = true;
                        BatchOrderVM.GetInstance.isBulkPriceCheckEnable = true;
                        BatchOrderVM.GetInstance.IsBulkPriceChkd = false;
                        BatchOrderVM.GetInstance.IsAutoSubmitChecked = false;
                        BatchOrderVM.GetInstance.IsAutoSubmitCheckEnable = true;
                        BatchOrderVM.GetInstance.isbatchInProcess = false;
                        if (BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread != null && BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.IsAlive)
                            BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.Abort();
                        if (MemoryManager.LoggingOrder == MainWindowVM.LoadingScreenLog.ON)
                        {
                            StopwatchUtility.LogMessage("When Move cursor to Order Entry");
                        }
                    }
                    #endregion
                    // Screen 18 is handled only when the basket view model instance already
                    // exists. After a single basket submit, the slice details are written to file
                    // and the UI is refreshed for this SliceRefID. In every other case the slice
                    // sequence is reset to BasketSliceValue.
                    if (oOrderModel.ScreenId== 18)
                    {
                        
                        if (BasketOrderEntryVM._getInstance != null)
                        {
                            if (BasketOrderEntryVM.isSingleBasketOrderSubmitted)
                                CommonFunctions.WriteSliceDetailsinFile(oOrderModel, BasketOrderEntryVM.GetInstance.BsktValue, BasketOrderEntryVM.GetInstance.BsktQty);
                            else
                                CommonFunctions.ResetSliceSquence((int)Processor.ScreenOrderProcessor.BasketSliceValue);
                            BasketOrderEntryVM.GetInstance.IsAddEnabled = true;
                            BasketOrderEntryVM.GetInstance.IsResubmitEnable = true;
                            if(BasketOrderEntryVM.isSingleBasketOrderSubmitted)
                                BasketOrderEntryVM.GetInstance.RefreshUI(oOrderModel.SliceRefID);
                            BasketOrderEntryVM.GetInstance.ViewReply = oOrderModel.ReplyText;
                        }
                    }
                    // Screen 17: the slicing screen is flagged busy and shows its success message.
                    if (oOrderModel.ScreenId == 17)
                    {
                        OrderSlicingViewModel.GetInstance.IsBusyLoading = true;
                        OrderSlicingViewModel.GetInstance.DisplaySuccessMessage();
                    }

                    // Screen 12: the odd lot entry shows the reply text in its error message and
                    // turns on its reply view.
                    if(oOrderModel.ScreenId == 12)
                    {
                        TradeConfirmViewModel cvm = TradeConfirmViewModel.GetInstance;
                        cvm.IsViewReply = true;
                        cvm.ErrorMsg = oOrderModel.ReplyText;
                    }
                    });
                    // The screen work is handed to ScreenUpdate as a delegate, so this return does
                    // not depend on that work having finished.
                    return false;
                }
                // Conversion runs only after the limit check has passed.
                EorderBaseRequest EorderBase = orderRqProc.ConvertRequest(oOrderModel); //Process the equest

                if (MemoryManager.LoggingOrder == MainWindowVM.LoadingScreenLog.ON)
                {
                    StopwatchUtility.LogMessage("Sending request once backend received all data");
                }
                // A return of 1001 is the only value this method acts on; other values leave
                // result true.
                int iRetValue = SenderController.GetInstance.CheckAvailableMemory(EorderBase); //Send the request to sender


                if (iRetValue == 1001) //Added to Check SSCL_LIMIT Violated for BrokerSpecific LIMIT OF CLIENT
                {
                    string sEnter = CommonConstants.Mode_ENTER + oOrderModel.Mode;
                    switch (sEnter)
                    {
                        case CommonConstants.Mode_ENTER: //Only for Order Enter
                            {
                                // For an order entry, the segment is turned into its numeric code
                                // before the gross value is recalculated under the LIMITVIOLATE
                                // limit.
                                int iSegment = CommonFunctions.GetSegment(oOrderModel.Segment);
                                //Update gross
                                CommonFunctions.CalculateGrossValue(iSegment, Limit.LIMITVIOLATE, oOrderModel);
                            }
                            break;
                    }
                }


            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                // An exception anywhere above, including inside conversion or sending, makes the
                // method report failure.
                result = false;
            }
            return result;
        }

        /// <summary>
        /// Send Order request processed.
        /// </summary>
        /// <param name="oOrderModel"></param>
        /// <returns></returns>
        public bool ProcessBOWRequest(OrderModel oOrderModel)
        {
            // Stays true even when the converter returns null and nothing is sent; only an
            // exception makes it false.
            bool result = true;
            try
            {
                if (MemoryManager.LoggingOrder == MainWindowVM.LoadingScreenLog.ON)
                {
                    StopwatchUtility.LogMessage("When once the Submitt button had been clicked");
                }
                BOWOrderRequest BowRequest =
                    orderRqProc.ConvertBOWRequest(oOrderModel); //Process the equest
                // A null from the converter skips sending without an error. The numbers 5025 and
                // 1025 are passed to BowProcessor as they stand.
                if (BowRequest != null)
                    BowProcessor.SendOrderRequest(BowRequest, 5025,
                        1025); //Send the request to sender
            }
            catch (Exception ex)
            {
                // Conversion and send errors are logged here and not rethrown to the caller.
                ExceptionUtility.LogError(ex);
                result = false;
            }
            return result;
        }
    }
}
