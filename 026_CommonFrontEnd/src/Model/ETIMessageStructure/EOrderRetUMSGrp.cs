/*
 * Adds no members, reusing EOrderNomralUMSGrp unchanged under a new type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderRetUMSGrp : EOrderNomralUMSGrp
    {
    }
}
