namespace CommonFrontEnd.Common
{
    public static partial class Enumerations
    {
        public static partial class Order
        {
            /// <summary>The short segment names the fast order entry's header shows.</summary>
            public enum shortScripSegment
            {
                EQX,
                EDX,
                CDX,
                COM,
                EGR,
                NEQUITY
            }
        }
    }
}
