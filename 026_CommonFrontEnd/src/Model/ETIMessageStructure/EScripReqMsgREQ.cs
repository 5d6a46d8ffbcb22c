/*
 * Empty subclass that gives scrip requests a distinct type over the base auction request.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EScripReqMsgREQ : EAuctionOrderBaseRequest
    {
    }
}
