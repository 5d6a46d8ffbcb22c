/*
 * Passes each reply given to Forward, unchanged, to the processor supplied at construction.
 */
namespace MarketWatch.ReplyHandling
{
    class ReplyForwarder
    {
        /// <summary>
        /// Set only by the constructor, and used by every Forward call.
        /// </summary>
        private CommonFrontEnd.Processor.IProcessor processor;

        public ReplyForwarder(CommonFrontEnd.Processor.IProcessor processor)
        {
            this.processor = processor;
        }

        public void Forward(CommonFrontEnd.Model.ETIMessageStructure.EBaseReply reply)
        {
            this.processor.ProcessResponse(reply);
        }
    }
}
