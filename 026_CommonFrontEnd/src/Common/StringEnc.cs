using System.Linq;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// A table of the program's hidden texts whose decoder is not in the tree: each encoded text
    /// stands as a fixed placeholder made from the table's name and the text's slot.
    /// </summary>
    public static class StringEnc
    {
        public static string GetString(string encoded)
        {
            return "StringEnc" + (encoded ?? string.Empty).Aggregate(0, (slot, c) => unchecked(slot * 31 + c)).ToString("X8");
        }
    }
}
