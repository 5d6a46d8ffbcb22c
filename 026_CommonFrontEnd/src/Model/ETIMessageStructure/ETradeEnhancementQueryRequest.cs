/*
 * Adds no members, reusing EOrderNomralRequest under its own type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeEnhancementQueryRequest : EOrderNomralRequest
    {

    }
}
