/*
 * An empty class with only a public parameterless constructor and no state.
 */
namespace Internal
{
    class EmptyPlaceholder
    {
        public EmptyPlaceholder() { }
    }
}
