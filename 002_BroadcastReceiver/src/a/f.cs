namespace a
{
    /// <summary>
    /// The string table of this library. Its encoded data and decoder are not in the source, so each
    /// accessor returns a fixed placeholder made from its own name ("f" and the name's code points),
    /// the same on every call: a key written and read through one accessor still meets.
    /// </summary>
    internal static class f
    {
        internal static string 쩘() => "fCA58";
        internal static string 쩜() => "fCA5C";
        internal static string 쩡() => "fCA61";
        internal static string 쩤() => "fCA64";
        internal static string 쩩() => "fCA69";
        internal static string 쩬() => "fCA6C";
        internal static string 쩭() => "fCA6D";
        internal static string 쩮() => "fCA6E";
        internal static string 쩻() => "fCA7B";
        internal static string 쩽() => "fCA7D";
        internal static string 쪄() => "fCA84";
        internal static string 쪉() => "fCA89";
        internal static string 쪊() => "fCA8A";
        internal static string 쪍() => "fCA8D";
        internal static string 쪙() => "fCA99";
        internal static string 쪚() => "fCA9A";
        internal static string 쪛() => "fCA9B";
        internal static string 쪜() => "fCA9C";
        internal static string 쪝() => "fCA9D";
        internal static string 쪞() => "fCA9E";
        internal static string 쪡() => "fCAA1";
        internal static string 쪢() => "fCAA2";
        internal static string 쪧() => "fCAA7";
        internal static string 쪪() => "fCAAA";
        internal static string 쪲() => "fCAB2";
        internal static string 쪷() => "fCAB7";
        internal static string 쪺() => "fCABA";
        internal static string 쪼() => "fCABC";
        internal static string 쪾() => "fCABE";
        internal static string 쫁() => "fCAC1";
        internal static string 쫆() => "fCAC6";
        internal static string 쫍() => "fCACD";
        internal static string 쫎() => "fCACE";
        internal static string 쫒() => "fCAD2";
        internal static string 쫔() => "fCAD4";
        internal static string 쫖() => "fCAD6";
    }
}
