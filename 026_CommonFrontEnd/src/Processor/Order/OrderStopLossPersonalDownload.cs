/*
 * Builds the stop-loss download request and hands each stop-loss download reply to
 * OrderRetStopPersonalDownload.ProcessOrderReply with the stop-loss token. That shared method adds
 * the counts to the stop-loss totals and flags each order as a stop-loss order with status
 * StopExist. It stores the order under scrip code plus stop-loss order id, notifies listeners, and
 * runs the limit check for non-BOW orders.
 */
using System;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using System.Windows;
using CommonFrontEnd.SharedMemories;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel;
using System.Reflection;
using BroadcastMaster;
using System.Windows.Threading;
using CommonFrontEnd.View.Order;
using System.Net.NetworkInformation;

namespace CommonFrontEnd.Processor.Order
{
    public class OrderStopLossPersonalDownload : IOrderRequestProcessor, IPersonalProcessor
    {
        /// <summary>
        /// Convert OrderNormalRequest Model to Eorder StopLoss request Model
        /// </summary>
        /// <param name="oOrderRequest"></param>
        /// <returns>EOrderStopLossRequest</returns>
        public EorderBaseRequest Convert(OrderNomralRequest oOrderRequest)
        {
            // Only the time fields, filler and message tag are copied into an
            // EOrderStopLossRequest. A copy error is logged and the partly filled request is still
            // returned.
            OrderNomralRequest temp = oOrderRequest;

            EOrderStopLossRequest rOrderNomralRequest = new EOrderStopLossRequest();

            try
            {
                rOrderNomralRequest.Hour = temp.Hour;
                rOrderNomralRequest.Minute = temp.Minute;
                rOrderNomralRequest.Second = temp.Second;
                rOrderNomralRequest.Filler = temp.Filler;
                rOrderNomralRequest.MessageTag = temp.MessageTag;

            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }

            return rOrderNomralRequest;
        }

        /// <summary>
        /// Process Stop loss Order Download Response
        /// </summary>
        /// <param name="oEorderBaseReply"></param>
        public void ProcessResponse(EorderBaseReply oEorderBaseReply)
        {
            try
            {
                // The token makes the shared method read the reply as EOrderStopLossUMS and use
                // the stop-loss counters.
                OrderRetStopPersonalDownload.ProcessOrderReply(oEorderBaseReply, (int)MCXHeaderTokens.StopLossDownload);
            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
