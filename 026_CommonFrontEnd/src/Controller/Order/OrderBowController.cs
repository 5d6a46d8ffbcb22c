/*
 * Declares a class with no base type, no members and no state.
 */
namespace CommonFrontEnd.Controller.Order
{
    public class OrderBowController
    {

    }
}
