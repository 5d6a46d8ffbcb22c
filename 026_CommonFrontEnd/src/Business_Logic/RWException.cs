using CommonFrontEnd.Business_Logic;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// The login screen's name for RequestDispatcher: converts a screen request through its
    /// processor and sends it.
    /// </summary>
    internal class RWException : RequestDispatcher
    {
        public RWException(IRequestProcessor processor) : base(processor)
        {
        }

        public void ProcessRequest(BaseRequest request) => Dispatch(request);
    }
}
