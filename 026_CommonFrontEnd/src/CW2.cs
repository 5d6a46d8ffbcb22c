/*
 * Returns fixed strings. Each member returns the class name followed by its own name, so XA12
 * gives "CW2XA12". The result is the same on every call, and no two members return the same text.
 * No member takes input or reads state, so the order in which they are called does not matter.
 */
namespace CommonFrontEnd
{
    /// <summary>
    /// String table whose data and decoder are not in the tree: each member returns a fixed
    /// placeholder made from its own name, the same on every call.
    /// </summary>
    internal static class CW2
    {
        /// <summary>
        /// Expression-bodied members return a literal, so each call yields the same text and
        /// allocates nothing new.
        /// </summary>
        internal static string XA12() => "CW2XA12";
        internal static string XA13() => "CW2XA13";
        internal static string XA1A() => "CW2XA1A";
        internal static string XA1B() => "CW2XA1B";
        internal static string XA1C() => "CW2XA1C";
        internal static string XA1D() => "CW2XA1D";
        internal static string XA1E() => "CW2XA1E";
        internal static string XA1F() => "CW2XA1F";
        internal static string XA21() => "CW2XA21";
        internal static string XA24() => "CW2XA24";
        internal static string XA25() => "CW2XA25";
        internal static string XA26() => "CW2XA26";
        internal static string XA31() => "CW2XA31";
        internal static string XA32() => "CW2XA32";
        internal static string XA35() => "CW2XA35";
        internal static string XA36() => "CW2XA36";
        internal static string XA39() => "CW2XA39";
        internal static string XA3F() => "CW2XA3F";
        internal static string XA44() => "CW2XA44";
        internal static string XA48() => "CW2XA48";
        internal static string XA49() => "CW2XA49";
        internal static string XA4B() => "CW2XA4B";
        internal static string XA4C() => "CW2XA4C";
        internal static string XA4D() => "CW2XA4D";
        internal static string XA4E() => "CW2XA4E";
        internal static string XA4F() => "CW2XA4F";
        internal static string XA50() => "CW2XA50";
        internal static string XA51() => "CW2XA51";
        internal static string XA52() => "CW2XA52";
        internal static string XA57() => "CW2XA57";
        internal static string XA5B() => "CW2XA5B";
        internal static string XA5C() => "CW2XA5C";
        internal static string XA69() => "CW2XA69";
    }
}
