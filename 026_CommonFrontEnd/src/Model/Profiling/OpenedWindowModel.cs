/*
 * Declares an empty internal class with no members or behavior.
 */
namespace CommonFrontEnd.Model.Profiling
{
    class OpenedWindowModel
    {
    }
}
