namespace CommonFrontEnd
{
    /// <summary>
    /// String table whose decoder is not in the tree: GetString returns a fixed placeholder made
    /// from its name and the encoded text it is given, the same on every call.
    /// </summary>
    internal static class StringEnc
    {
        internal static string GetString(string encoded) => "StringEnc" + encoded;
    }
}
