/*
 * Adds no members, reusing EOrderNomralReply as is under its own type.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderStopLossReply : EOrderNomralReply
    {

    }
}
