namespace CommonFrontEnd.Model
{
    // 026's best-five row (from its Model/CommonModel.cs), kept here because the broadcast
    // memory's ScripDetails.listBestFive holds it and 026 builds on this part.
    /// <summary>
    /// Best-five quote row for one script. The buy and sell sides mirror each other field for
    /// field, so change them in pairs.
    /// </summary>
    public class BestFive
    {
        public double BuyRateL;
        public double BuyQtyL;
        public int ScriptCode;
        public double NoOfBidBuyL;
        public double FillerBuyL;
        public double SellRateL;
        public double SellQtyL;
        public double NoOfBidSellL;
        public double FillerSellL;
    }
}
