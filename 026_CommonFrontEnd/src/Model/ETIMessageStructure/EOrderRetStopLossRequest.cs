/*
 * Adds no members and is EOrderNomralRequest under another type name.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderRetStopLossRequest : EOrderNomralRequest
    {
    }
}
