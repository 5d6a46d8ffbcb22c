/*
 * Turns a screen-level request into its exchange message through the processor given at
 * construction, then hands that message to the sender controller's CheckAvailableMemory. A failure
 * in either step is logged and not rethrown.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor;
using System;

namespace CommonFrontEnd.Business_Logic
{
    internal class RequestDispatcher
    {
        private IRequestProcessor requestProcessor;

        /// <summary>
        /// Each dispatcher keeps the one processor it was built with for every Dispatch call.
        /// </summary>
        public RequestDispatcher(IRequestProcessor processor)
        {
            requestProcessor = processor;
        }

        public void Dispatch(BaseRequest request)
        {
            try
            {
                EBaseRequest eRequest = requestProcessor.Convert(request);
                SenderController.GetInstance.CheckAvailableMemory(eRequest);
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
        }
    }
}
