/*
 * Adds no members and is EOrderNomralUMS under a separate type name.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderRetStopLossUMS : EOrderNomralUMS
    {
    }
}
