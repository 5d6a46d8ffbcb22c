using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Handles a reply or unsolicited message of the gateway.
    /// </summary>
    public interface IProcessor
    {
        void ProcessResponse(EBaseReply oEBaseReply);
    }

    /// <summary>
    /// Turns a screen request into the gateway message.
    /// </summary>
    public interface IRequestProcessor
    {
        EBaseRequest Convert(BaseRequest oBaseRequest);
    }

    /// <summary>
    /// A group of database queries run by DbManager.
    /// </summary>
    public interface IQueryProcessor
    {
    }

    public interface IConnectHandler
    {
        bool Connect();
    }

    public interface IDisconnectHandler
    {
        bool Disconnect();
    }
}
