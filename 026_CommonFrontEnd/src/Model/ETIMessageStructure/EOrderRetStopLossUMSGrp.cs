/*
 * Adds no members and is EOrderStopLossUMSGrp under a distinct type name.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderRetStopLossUMSGrp : EOrderStopLossUMSGrp
    {
    }
}
