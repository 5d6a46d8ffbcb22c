/*
 * Declares an internal class with no state and only an empty parameterless constructor.
 */
namespace CommonFrontEnd.Internal
{
    internal class EmptyMarker
    {
        public EmptyMarker()
        {

        }
    }
}
