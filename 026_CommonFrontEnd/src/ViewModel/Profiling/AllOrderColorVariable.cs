namespace CommonFrontEnd.ViewModel.Profiling
{
    using System.Windows.Media;

    /// <summary>
    /// This class gives the color variable
    /// </summary>
    public class AllOrderColorVariable : BaseViewModel
    {
        /// <summary>The back ground</summary>
        private Brush backGround;

        /// <summary>The buy order</summary>
        private Brush buyOrder;

        /// <summary>The sell order</summary>
        private Brush sellOrder;

        /// <summary>The pending rrm buy</summary>
        private Brush pendingRRMBuy;

        /// <summary>The pending rrm sell</summary>
        private Brush pendingRRMSell;

        /// <summary>The instance</summary>
        private static AllOrderColorVariable instance;

        /// <summary>Raised when the order colours change, so the open books repaint.</summary>
        public static System.Action AllOrderInstance;

        /// <summary>
        /// Gets or sets the color code for All Order Back Ground.
        /// </summary>
        /// <value>The color code for All Order Back Ground.</value>
        public Brush AllOrderBackGround
        {
            get
            {
                return backGround;
            }

            set
            {
                backGround = value;
                // Property names here are prefixed with AllOrder while the fields are not; the
                // notified name must match the property name or bound screens will not refresh.
                NotifyPropertyChanged(b.wn.쌗슿());
            }
        }

        /// <summary>
        /// Gets or sets the color code for All Order Buy Order.
        /// </summary>
        /// <value>The color code for All Order Buy Order.</value>
        public Brush AllOrderBuyOrder
        {
            get
            {
                return buyOrder;
            }

            set
            {
                buyOrder = value;
                NotifyPropertyChanged(b.wn.쌗쌎());
            }
        }

        /// <summary>
        /// Gets or sets the color code for All Order Sell Order.
        /// </summary>
        /// <value>The color code for All Order Sell Order.</value>
        public Brush AllOrderSellOrder
        {
            get
            {
                return sellOrder;
            }

            set
            {
                sellOrder = value;
                NotifyPropertyChanged(b.wn.쌗싷());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Pending RRM Buy.
        /// </summary>
        /// <value>The color code for Pending RRM Buy.</value>
        public Brush PendingRRMBuy
        {
            get
            {
                return pendingRRMBuy;
            }

            set
            {
                pendingRRMBuy = value;
                // Setting a pending RRM colour raises its own notification, so only bindings to
                // this property are refreshed.
                NotifyPropertyChanged(b.wn.슦쌔());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Pending RRM Sell.
        /// </summary>
        /// <value>The color code for Pending RRM Sell.</value>
        public Brush PendingRRMSell
        {
            get
            {
                return pendingRRMSell;
            }

            set
            {
                pendingRRMSell = value;
                NotifyPropertyChanged(b.wn.슦슧());
            }
        }

        /// <summary>
        /// Gets the instance of AllOrderColorVariable.
        /// </summary>
        /// <returns>The instance of AllOrderColorVariable.</returns>
        public static AllOrderColorVariable GetInstance
        {
            // The first access creates the single shared instance and later accesses return that
            // same one. The check is not locked, so the first access should happen on a single
            // thread.
            get
            {
                if (instance == null)
                {
                    // All brushes are null until assigned, so bindings read null until the colours
                    // are loaded.
                    instance = new AllOrderColorVariable();
                }

                return instance;
            }
        }
    }
}
