/*
 * Builds the returned-order download request and passes each return download reply to
 * OrderNormalPersonalDownload.ProcessOrderReply with the return-download token. That shared method
 * adds the record counts to the return totals, marks each order Return, and takes its reply code
 * from the record's MinQty field. It then notifies listeners without running a limit check.
 */
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;
using System;
using System.Windows;
using System.Reflection;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Normal Order Return Download Processor
    /// </summary>
    public class OrderRetPersonalDownload : IOrderRequestProcessor, IPersonalProcessor
    {
                #region IorderRequestProcessor Members

       /// <summary>
        /// Convert OrderNormalRequest Model to Eorder Return Request Model
        /// </summary>
        /// <param name="oOrderRequest"></param>
        /// <returns>EOrderRetRequest</returns>
        public EorderBaseRequest Convert(OrderNomralRequest oOrderRequest)
        {
            // Only the time fields, filler and message tag are copied, and the EOrderRetRequest
            // type is what asks for returned orders. A copy error is logged and the partly filled
            // request is still returned.
            OrderNomralRequest temp = oOrderRequest;

            EOrderRetRequest rOrderNomralRequest = new EOrderRetRequest();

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
        /// Process Return Order Download Response
        /// </summary>
        /// <param name="oEorderBaseReply"></param>
        public void ProcessResponse(EorderBaseReply oEorderBaseReply)
        {
            try
            {
                // ProcessOrderReply catches and logs its own exceptions, so this catch only sees
                // failures from the call itself.
                OrderNormalPersonalDownload.ProcessOrderReply(oEorderBaseReply, (int)MCXHeaderTokens.ReturnDownload);
            }
            catch (Exception ex)
            {
                //// Error in Function
                ExceptionUtility.LogError(ex, -1, MethodBase.GetCurrentMethod().Name);
            }
        }

        #endregion
    }
}
