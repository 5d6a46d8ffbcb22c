namespace MarketWatch
{
    internal static class UtilityFx
    {
        /// <summary>
        /// String table whose data and decoder are not in the tree: each member returns a fixed
        /// placeholder made from its own name, the same on every call.
        /// </summary>
        internal static class L
        {
            internal static string 슭싐() => "L슭싐";
            internal static string 슱() => "L슱";
            internal static string 슻쌂() => "L슻쌂";
        }
    }
}
