namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The personal download's totals over all segments: the download processors add each reply's
    /// record count here as well as to the segment's own log-on status.
    /// </summary>
    public class GlobalDataSource
    {
        private static GlobalDataSource instance;

        public static GlobalDataSource GetInstance => instance ?? (instance = new GlobalDataSource());

        public int NormalOrdersCount { get; set; }

        public int ReturnOrdersCount { get; set; }

        public int StopLossOrdersCount { get; set; }

        public int ReturnStopLossOrdersCount { get; set; }

        public int TradeDownloadCount { get; set; }
    }
}
