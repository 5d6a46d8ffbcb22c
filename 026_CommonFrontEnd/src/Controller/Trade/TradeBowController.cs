/*
 * Declares a class with no base type, no members and no state.
 */
namespace CommonFrontEnd.Controller.Trade
{
    public class TradeBowController
    {

    }
}
