namespace CommonFrontEnd
{
    /// <summary>
    /// String table whose data and decoder are not in the tree: each member returns a fixed
    /// placeholder made from its own name, the same on every call.
    /// </summary>
    internal static class Dts
    {
        internal static string 슨슫() => "Dts슨슫";
        internal static string 슨슯() => "Dts슨슯";
        internal static string 슨싍() => "Dts슨싍";
        internal static string 슨쌉() => "Dts슨쌉";
        internal static string 슱() => "Dts슱";
        internal static string 싁싌() => "Dts싁싌";
        internal static string 싁싷() => "Dts싁싷";
        internal static string 싧슦() => "Dts싧슦";
        internal static string 싧싘() => "Dts싧싘";
        internal static string 싰슳() => "Dts싰슳";
        internal static string 싿싌() => "Dts싿싌";
        internal static string 쌢싹() => "Dts쌢싹";
        internal static string 쌢쌑() => "Dts쌢쌑";
    }
}
