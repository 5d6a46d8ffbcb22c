namespace CommonFrontEnd.ViewModel.Profiling
{
    using System.Windows.Media;

    /// <summary>This class gives the colour variable instance</summary>
    public class StopLossColorVariable : BaseViewModel
    {
        /// <summary>The back ground</summary>
        private Brush backGround;

        /// <summary>The buy</summary>
        private Brush buyStoploss;

        /// <summary>The sell</summary>
        private Brush sellStoploss;

        /// <summary>The instance</summary>
        private static StopLossColorVariable instance;

        /// <summary>
        /// Gets or sets the color code for Stoploss Back Ground.
        /// </summary>
        /// <value>The color code for Stoploss Back Ground.</value>
        public Brush StopLossBackGround
        {
            get
            {
                return backGround;
            }

            set
            {
                backGround = value;
                // The stop-loss background exists only on this view model; the flat colour class
                // has no matching field.
                NotifyPropertyChanged(b.wn.쌗쌂());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Buy.
        /// </summary>
        /// <value>The color code for Buy.</value>
        public Brush BuyStoploss
        {
            get
            {
                return buyStoploss;
            }

            set
            {
                buyStoploss = value;
                NotifyPropertyChanged(b.wn.쌗싞());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Sell.
        /// </summary>
        /// <value>The color code for Sell.</value>
        public Brush SellStoploss
        {
            get
            {
                return sellStoploss;
            }

            set
            {
                sellStoploss = value;
                NotifyPropertyChanged(b.wn.쌗싵());
            }
        }

        /// <summary>
        /// Gets the instance of StopLossColorVariable.
        /// </summary>
        /// <returns>The instance of StopLossColorVariable.</returns>
        public static StopLossColorVariable GetInstance
        {
            // Created on first access and reused afterward; screens bound to it get the same
            // stop-loss colours. The null check has no lock.
            get
            {
                if (instance == null)
                {
                    // Brushes remain null until a setter runs.
                    instance = new StopLossColorVariable();
                }

                return instance;
            }
        }
    }
}
