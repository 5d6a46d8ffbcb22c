/*
 * Adds no members, reusing EOrderNomralUMS unchanged under a new type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderRetUMS : EOrderNomralUMS
    {
    }
}
