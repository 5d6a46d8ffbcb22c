/*
 * Declares an empty public class with no members or behaviour.
 */
namespace CommonFrontEnd.ViewModel
{
    public class ViewsSwitched
    {
    }
}
