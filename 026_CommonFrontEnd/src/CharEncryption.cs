namespace CommonFrontEnd
{
    /// <summary>
    /// String table whose data and decoder are not in the tree: each member returns a fixed
    /// placeholder made from its own name, the same on every call.
    /// </summary>
    internal static class CharEncryption
    {
        internal static string 巸앰() => "CharEncryption巸앰";
        internal static string 秮쏸쏩() => "CharEncryption秮쏸쏩";
        internal static string 싧쌅() => "CharEncryption싧쌅";
        internal static string 쏳쏞() => "CharEncryption쏳쏞";
        internal static string 쏳쏣() => "CharEncryption쏳쏣";
        internal static string 쏳쏻() => "CharEncryption쏳쏻";
        internal static string 쏳쏽() => "CharEncryption쏳쏽";
        internal static string 쏳쏾() => "CharEncryption쏳쏾";
        internal static string 쏳쏿() => "CharEncryption쏳쏿";
        internal static string 쏳쐇() => "CharEncryption쏳쐇";
        internal static string 쐈() => "CharEncryption쐈";
    }
}
