using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Hands a gateway reply to its processor.
    /// </summary>
    public class ResponseProcessor
    {
        IProcessor _Processor;
        public ResponseProcessor(IProcessor Processor) => _Processor = Processor;
        public void ProcessResponse(EBaseReply oEBaseReply) => _Processor.ProcessResponse(oEBaseReply);
    }
}
