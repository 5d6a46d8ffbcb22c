namespace 슥
{
    /// <summary>
    /// String table whose data and decoder are not in the tree: each member returns a fixed
    /// placeholder made from its own name, the same on every call.
    /// </summary>
    internal static class VT
    {
        internal static string Tmux() => "VTTmux";
        internal static string sKlq() => "VTsKlq";
        internal static string sTXv() => "VTsTXv";
        internal static string skbh() => "VTskbh";
        internal static string slBv() => "VTslBv";
        internal static string slko() => "VTslko";
        internal static string slkw() => "VTslkw";
        internal static string sqGC() => "VTsqGC";
        internal static string sqGU() => "VTsqGU";
        internal static string sqGk() => "VTsqGk";
        internal static string sqGs() => "VTsqGs";
    }
}
