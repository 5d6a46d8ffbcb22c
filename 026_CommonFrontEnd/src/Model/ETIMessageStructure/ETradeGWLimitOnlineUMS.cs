/*
 * Empty subclasses that give online group-wise limit messages and rows distinct types over the
 * reply classes.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeGWLimitOnlineUMS : ETradeGWLimitReply
    {
    }

    public class EGroupWiseLimitOnlineDet : EGroupWiseLimitDet
    {
    }
}
