namespace b
{
    /// <summary>
    /// Accessors of the string table that the shared models call (messaging window, hourly
    /// statistics, open interest, option calculator, news). The table's data and decoder are not
    /// in the tree: each returns a fixed placeholder made from its own name, the same on every call.
    /// </summary>
    internal partial class wn
    {
        public static string 싏십() => "wn싏십";
        public static string 식슪() => "wn식슪";
        public static string 식슭() => "wn식슭";
        public static string 식슱() => "wn식슱";
        public static string 식슴() => "wn식슴";
        public static string 식슶() => "wn식슶";
        public static string 식슺() => "wn식슺";
        public static string 식싁() => "wn식싁";
        public static string 식싂() => "wn식싂";
        public static string 식싃() => "wn식싃";
        public static string 식싈() => "wn식싈";
        public static string 식싉() => "wn식싉";
        public static string 식싎() => "wn식싎";
        public static string 식싗() => "wn식싗";
        public static string 식싘() => "wn식싘";
        public static string 식시() => "wn식시";
        public static string 식식() => "wn식식";
        public static string 식싡() => "wn식싡";
        public static string 식싣() => "wn식싣";
        public static string 식실() => "wn식실";
        public static string 식싦() => "wn식싦";
        public static string 식싧() => "wn식싧";
        public static string 식싩() => "wn식싩";
        public static string 식싮() => "wn식싮";
        public static string 식싯() => "wn식싯";
        public static string 식싰() => "wn식싰";
        public static string 식싴() => "wn식싴";
        public static string 식쌁() => "wn식쌁";
        public static string 식쌄() => "wn식쌄";
        public static string 식쌋() => "wn식쌋";
        public static string 식쌒() => "wn식쌒";
        public static string 식쌛() => "wn식쌛";
        public static string 식쌜() => "wn식쌜";
        public static string 식쌢() => "wn식쌢";
        public static string 싥싂() => "wn싥싂";
        public static string 싥싈() => "wn싥싈";
        public static string 싥싗() => "wn싥싗";
        public static string 싥식() => "wn싥식";
        public static string 싥싣() => "wn싥싣";
        public static string 싥실() => "wn싥실";
        public static string 싥싩() => "wn싥싩";
        public static string 싥싮() => "wn싥싮";
        public static string 싥쌒() => "wn싥쌒";
        public static string 싥쌛() => "wn싥쌛";
        public static string 싴슺() => "wn싴슺";
        public static string 싴싿() => "wn싴싿";
        public static string 쌢싅() => "wn쌢싅";
    }
}
