namespace CommonFrontEnd.ViewModel.Profiling {
    using System.Diagnostics;
    using System.Windows.Media;

    /// <summary>
    /// This class contains all the colour variable fields
    /// </summary>
    public class ColorVariable
    {
        /// <summary>
        /// The touch line background
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private static Brush touchLineBackGround;
        /// <summary>
        /// The touch line fore ground
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineForeGround;
        /// <summary>
        /// The touch line uptrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineUptrend;
        /// <summary>
        /// The touch line downtrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineDowntrend;
        /// <summary>
        /// The touch line quantity rate
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineQuantityRate;
        /// <summary>
        /// The touch line uptrend flash
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineUptrendFlash;
        /// <summary>
        /// The touch line downtrend flash
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush touchLineDowntrendFlash;
        /// <summary>
        /// The all order back ground
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush allOrderBackGround;
        /// <summary>
        /// The all order buy order
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush allOrderBuyOrder;
        /// <summary>
        /// The all order sell order
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush allOrderSellOrder;
        /// <summary>
        /// The buy stoploss
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush buyStoploss;
        /// <summary>
        /// The sell stoploss
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush sellStoploss;
        /// <summary>
        /// The pending rrm buy
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush pendingRRMBuy;
        /// <summary>
        /// The pending rrm sell
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush pendingRRMSell;
        /// <summary>
        /// The trades back ground
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush tradesBackGround;
        /// <summary>
        /// The buy trade
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush buyTrade;
        /// <summary>
        /// The sell trade
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush sellTrade;
        /// <summary>
        /// The buy spread trade
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush buySpreadTrade;
        /// <summary>
        /// The sell spread trade
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush sellSpreadTrade;
        /// <summary>
        /// The spread b g color
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush spreadBGColor;
        /// <summary>
        /// The scrip list background
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripListBackground;
        /// <summary>
        /// The scrip list uptrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripListUptrend;
        /// <summary>
        /// The scrip list downtrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripListDowntrend;
        /// <summary>
        /// The scrip data background
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripDataBackground;
        /// <summary>
        /// The scrip data uptrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripDataUptrend;
        /// <summary>
        /// The scrip data downtrend
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Brush scripDataDowntrend;

        /// <summary>
        /// Gets or sets the color code for Touch line back ground.
        /// </summary>
        /// <value>The color code for Touch line back ground.</value>
        public static Brush TouchLineBackGround
        {
            // This is the only static member here, so the touch line background is one value for
            // the whole process; setting it through any path changes what every reader sees.
            get => touchLineBackGround;
            // No change notification is raised, so bindings that read this property are not
            // refreshed when it is reassigned.
            set => touchLineBackGround = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line fore ground.
        /// </summary>
        /// <value>The color code for Touch line fore ground.</value>
        public Brush TouchLineForeGround
        {
            // This and every instance property below are plain field accessors: each instance of
            // the class keeps its own copy of each colour.
            get => touchLineForeGround;
            // Setting raises no change event, so a screen bound here keeps the old brush until it
            // rebinds or reads again.
            set => touchLineForeGround = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line uptrend.
        /// </summary>
        /// <value>The color code for Touch line uptrend.</value>
        public Brush TouchLineUptrend
        {
            // Null is accepted and stored as is; nothing in this class supplies a default brush.
            get => touchLineUptrend;
            set => touchLineUptrend = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line downtrend.
        /// </summary>
        /// <value>The color code for Touch line downtrend.</value>
        public Brush TouchLineDowntrend
        {
            get => touchLineDowntrend;
            set => touchLineDowntrend = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line quantity rate.
        /// </summary>
        /// <value>The color code for Touch line quantity rate.</value>
        public Brush TouchLineQuantityRate
        {
            get => touchLineQuantityRate;
            set => touchLineQuantityRate = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line uptrend flash.
        /// </summary>
        /// <value>The color code for Touch line uptrend flash.</value>
        public Brush TouchLineUptrendFlash
        {
            // The flash brushes are kept apart from the steady uptrend and downtrend brushes, so a
            // flash colour and a trend colour can differ.
            get => touchLineUptrendFlash;
            set => touchLineUptrendFlash = value;
        }

        /// <summary>
        /// Gets or sets the color code for Touch line downtrend flash.
        /// </summary>
        /// <value>The color code for Touch line downtrend flash.</value>
        public Brush TouchLineDowntrendFlash
        {
            get => touchLineDowntrendFlash;
            set => touchLineDowntrendFlash = value;
        }

        /// <summary>
        /// Gets or sets the color code for All Order Back Ground.
        /// </summary>
        /// <value>The color code for All Order Back Ground.</value>
        public Brush AllOrderBackGround
        {
            // The order, stop-loss and trade colours here mirror the shared view models in this
            // namespace, but nothing in this class copies values between them.
            get => allOrderBackGround;
            set => allOrderBackGround = value;
        }

        /// <summary>
        /// Gets or sets the color code for All Order Buy Order.
        /// </summary>
        /// <value>The color code for All Order Buy Order.</value>
        public Brush AllOrderBuyOrder
        {
            get => allOrderBuyOrder;
            set => allOrderBuyOrder = value;
        }

        /// <summary>
        /// Gets or sets the color code for All Order Sell Order.
        /// </summary>
        /// <value>The color code for All Order Sell Order.</value>
        public Brush AllOrderSellOrder
        {
            get => allOrderSellOrder;
            set => allOrderSellOrder = value;
        }

        /// <summary>
        /// Gets or sets the color code for Buy Stoploss.
        /// </summary>
        /// <value>The color code for Buy Stoploss.</value>
        public Brush BuyStoploss
        {
            get => buyStoploss;
            set => buyStoploss = value;
        }

        /// <summary>
        /// Gets or sets the color code for Sell Stoploss.
        /// </summary>
        /// <value>The color code for Sell Stoploss.</value>
        public Brush SellStoploss
        {
            get => sellStoploss;
            set => sellStoploss = value;
        }

        /// <summary>
        /// Gets or sets the color code for Pending RRM Buy.
        /// </summary>
        /// <value>The color code for Pending RRM Buy.</value>
        public Brush PendingRRMBuy
        {
            // Pending RRM colours are stored apart from the plain buy and sell order colours, so
            // the two kinds of order can be shown differently.
            get => pendingRRMBuy;
            set => pendingRRMBuy = value;
        }

        /// <summary>
        /// Gets or sets the color code for Pending RRM Sell.
        /// </summary>
        /// <value>The color code for Pending RRM Sell.</value>
        public Brush PendingRRMSell
        {
            get => pendingRRMSell;
            set => pendingRRMSell = value;
        }

        /// <summary>
        /// Gets or sets the color code for Trades Back Ground.
        /// </summary>
        /// <value>The color code for Trades Back Ground.</value>
        public Brush TradesBackGround
        {
            get => tradesBackGround;
            set => tradesBackGround = value;
        }

        /// <summary>
        /// Gets or sets the color code for Buy Trade.
        /// </summary>
        /// <value>The color code for Buy Trade.</value>
        public Brush BuyTrade
        {
            get => buyTrade;
            set => buyTrade = value;
        }

        /// <summary>
        /// Gets or sets the color code for Sell Trade.
        /// </summary>
        /// <value>The color code for Sell Trade.</value>
        public Brush SellTrade
        {
            get => sellTrade;
            set => sellTrade = value;
        }

        /// <summary>
        /// Gets or sets the color code for Buy Spread Trade.
        /// </summary>
        /// <value>The color code for Buy Spread Trade.</value>
        public Brush BuySpreadTrade
        {
            get => buySpreadTrade;
            set => buySpreadTrade = value;
        }

        /// <summary>
        /// Gets or sets the color code for Sell Spread Trade.
        /// </summary>
        /// <value>The color code for Sell Spread Trade.</value>
        public Brush SellSpreadTrade
        {
            get => sellSpreadTrade;
            set => sellSpreadTrade = value;
        }

        /// <summary>
        /// Gets or sets the spread b g color.
        /// </summary>
        /// <value>The spread b g color.</value>
        public Brush SpreadBGColor
        {
            // Spread trades have their own background in addition to their buy and sell colours.
            get => spreadBGColor;
            set => spreadBGColor = value;
        }

        /// <summary>
        /// Gets or sets the scrip list background.
        /// </summary>
        /// <value>The scrip list background.</value>
        public Brush ScripListBackground
        {
            // The scrip list and scrip data colours are separate sets, so the two screens can be
            // coloured independently.
            get => scripListBackground;
            set => scripListBackground = value;
        }

        /// <summary>
        /// Gets or sets the scrip list uptrend.
        /// </summary>
        /// <value>The scrip list uptrend.</value>
        public Brush ScripListUptrend
        {
            get => scripListUptrend;
            set => scripListUptrend = value;
        }

        /// <summary>
        /// Gets or sets the scrip list downtrend.
        /// </summary>
        /// <value>The scrip list downtrend.</value>
        public Brush ScripListDowntrend
        {
            get => scripListDowntrend;
            set => scripListDowntrend = value;
        }

        /// <summary>
        /// Gets or sets the scrip data background.
        /// </summary>
        /// <value>The scrip data background.</value>
        public Brush ScripDataBackground
        {
            get => scripDataBackground;
            set => scripDataBackground = value;
        }

        /// <summary>
        /// Gets or sets the scrip data uptrend.
        /// </summary>
        /// <value>The scrip data uptrend.</value>
        public Brush ScripDataUptrend
        {
            get => scripDataUptrend;
            set => scripDataUptrend = value;
        }

        /// <summary>
        /// Gets or sets the scrip data downtrend.
        /// </summary>
        /// <value>The scrip data downtrend.</value>
        public Brush ScripDataDowntrend
        {
            // As with the other setters, assigning here does not tell any screen that the value
            // changed.
            get => scripDataDowntrend;
            set => scripDataDowntrend = value;
        }
    }
}
