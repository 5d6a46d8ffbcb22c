using System.Collections.Generic;
using CommonFrontEnd.Model;

namespace CommonFrontEnd
{
    /// <summary>
    /// The latest broadcast of each index, by index code, with the previous close taken from the
    /// broadcast or the settings file.
    /// </summary>
    public static class IndexCloseMemory
    {
        public static Dictionary<int, IdicesDetailsMain> iniIdxClosePriceDict = new Dictionary<int, IdicesDetailsMain>();
    }
}
