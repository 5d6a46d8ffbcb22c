using System.Collections.Generic;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// The market watch's colour sets that the alert rows take their colours from; the first is
    /// the default set, in force until the user picks others.
    /// </summary>
    public static class CommonHelper
    {
        public static List<MarketWatchColorSet> LstMarketWatchColors = new List<MarketWatchColorSet> { new MarketWatchColorSet() };
    }

    /// <summary>
    /// One colour set of the market watch, as brush texts.
    /// </summary>
    public class MarketWatchColorSet
    {
        /// <summary>The background of a buy (bid) cell.</summary>
        public string BuyBidBackColor { get; set; } = "Blue";
    }
}
