namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// The scrip code of a scrip id named with its exchange and segment: the scrip master maps
        /// the ids of all of them.
        /// </summary>
        public static long GetScripCodeFromScripID(string scripId, string exchange, string segment)
        {
            return GetScripCodeFromScripID(scripId);
        }
    }
}
