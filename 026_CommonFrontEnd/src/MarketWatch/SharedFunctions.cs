namespace MarketWatch
{
    /// <summary>
    /// The texts the order entry screen shows and sets on its controls: visibility values, the
    /// captions of its quantity and value labels, its margins and the stop-loss market order type.
    /// </summary>
    internal class SharedFunctions
    {
        private static SharedFunctions _instance;

        public static SharedFunctions GetInstance
        {
            get { return _instance ?? (_instance = new SharedFunctions()); }
        }

        public string Visible() => "Visible";
        public string Hidden() => "Hidden";
        public string Collapsed() => "Collapsed";

        public string LblAsstVal() => "Asset Value";
        public string LblContrVal() => "Contract Value";
        public string lblCVal() => "Contract Value";
        public string LblLotSz() => "Lot Size";
        public string TotalQtyLt() => "Total Qty (Lots)";
        public string RvlqtyLt() => "Revealed Qty (Lots)";
        public string TotalQtyQtyNos() => "Total Qty (Nos)";
        public string RvlqtyQty() => "Revealed Qty (Nos)";

        /// <summary>The order type of a stop-loss market order.</summary>
        public string txtSLoss() => "SLMARKET";

        /// <summary>The title the trader's limit is shown under in the window header.</summary>
        public string WMPLimitCheck() => "Limit";

        public string reltvSrcLtMargin() => "710,230,0,0";
        public string ltMargin() => "710,201,0,0";
    }
}
