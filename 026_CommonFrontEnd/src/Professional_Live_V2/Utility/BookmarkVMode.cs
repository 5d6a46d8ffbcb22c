/*
 * Nests the Mode enum, whose Symbol, SymbolAlternate and Formula members are 0, 1 and 2.
 */
namespace Professional_Live_V2.Utility
{
    internal class BookmarkVMode
    {
        public enum Mode
        {
            Symbol,
            SymbolAlternate,
            Formula
        }
    }
}
