namespace a
{
    /// <summary>
    /// The string table of this library. Its encoded data and decoder are not in the source, so each
    /// accessor returns a fixed placeholder made from its own name ("b" and the name's code points),
    /// the same on every call.
    /// </summary>
    internal static class b
    {
        internal static string 뺷() => "bBEB7";
        internal static string 뻝() => "bBEDD";
        internal static string 뻽() => "bBEFD";
    }
}
