namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The enumerations of the front end, grouped by area.
    /// </summary>
    public static class Enumerations
    {
        public enum OrderPriceType { }
        public enum SliceType { }
        public enum PriceLimit { }
        public enum NatureOfPrice { }
        public enum InputParameter { }
        public enum Exchange { }
        public enum Segment { }

        public static class Order
        {
            public enum RetType { }
            public enum BuySellFlag { }
            public enum ClientTypes { }
            public enum ScripSegment { }
            public enum Modes { }
        }
    }
}
