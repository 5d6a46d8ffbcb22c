namespace CommonFrontEnd.ViewModel.Profiling
{
    using System.Windows.Media;

    /// <summary>This class gives the colour of variable</summary>
    internal class TradesColorVariable : BaseViewModel
    {
        /// <summary>The back ground</summary>
        private Brush backGround;

        /// <summary>The buy trade</summary>
        private Brush buyTrade;

        /// <summary>The sell trade</summary>
        private Brush sellTrade;

        /// <summary>The instance</summary>
        private static TradesColorVariable instance;

        /// <summary>
        /// Gets or sets the color code for Trades Back Ground.
        /// </summary>
        /// <value>The color code for Trades Back Ground.</value>
        public Brush TradesBackGround
        {
            get
            {
                return backGround;
            }

            set
            {
                backGround = value;
                // The class is internal, so only this assembly can read or change the trade
                // colours.
                NotifyPropertyChanged(b.wn.쌗싄());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Buy Trade.
        /// </summary>
        /// <value>The color code for Buy Trade.</value>
        public Brush BuyTrade
        {
            get
            {
                return buyTrade;
            }

            set
            {
                buyTrade = value;
                NotifyPropertyChanged(b.wn.쌗쌏());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Sell Trade.
        /// </summary>
        /// <value>The color code for Sell Trade.</value>
        public Brush SellTrade
        {
            get
            {
                return sellTrade;
            }

            set
            {
                sellTrade = value;
                NotifyPropertyChanged(b.wn.쌗싥());
            }
        }

        /// <summary>
        /// Gets the instance of TradesColorVariable.
        /// </summary>
        /// <returns>The instance of TradesColorVariable.</returns>
        public static TradesColorVariable GetInstance
        {
            // Lazily created and then shared, so every trade screen sees the same colours. The
            // check has no lock.
            get
            {
                if (instance == null)
                {
                    // Every brush starts as null here.
                    instance = new TradesColorVariable();
                }

                return instance;
            }
        }
    }
}
