/*
 * Turns a member query into an exchange request through the injected processor, then hands that
 * request to the shared SenderController for sending.
 */
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using System;
using System.Text;

namespace CommonFrontEnd.Dispatchers
{
    class MemberQueryRequestSender
    {
        /// <summary>
        /// Set once by the constructor; Send relies on it to convert every query.
        /// </summary>
        private IRequestProcessor requestProcessor;
        public MemberQueryRequestSender(IRequestProcessor processor)
        {
            this.requestProcessor = processor;
        }
        public void Send(BaseMemberQuery query)
        {
            // Nothing is returned to the caller; the converted request goes straight to
            // CheckAvailableMemory on the SenderController singleton.
            EBaseRequest base1 = this.requestProcessor.Convert(query);
            SenderController.GetInstance.CheckAvailableMemory<EBaseRequest>(base1);
        }
    }
}
