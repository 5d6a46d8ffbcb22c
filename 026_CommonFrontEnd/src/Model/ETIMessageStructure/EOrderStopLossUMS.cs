/*
 * Adds no members, reusing EOrderNomralUMS as is under its own type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderStopLossUMS : EOrderNomralUMS
    {

    }
}
