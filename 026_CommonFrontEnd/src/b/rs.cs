namespace b
{
    /// <summary>
    /// A string table of the program whose data is not in the tree: each member returns a fixed
    /// placeholder made from its own name, the same on every call.
    /// </summary>
    internal static class rs
    {
        public static string CPcodefin => "rsCPcodefin";
    }
}
