/*
 * Declares a class that derives from BaseController and adds no members of its own.
 */
namespace CommonFrontEnd.Controller.Order
{
    public class OrderBoltController : BaseController
    {

    }
}
