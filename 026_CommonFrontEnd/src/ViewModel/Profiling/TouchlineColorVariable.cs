namespace CommonFrontEnd.ViewModel.Profiling
{
    using System.Windows.Media;    

    /// <summary>This class gives color variable instance</summary>
    public class TouchlineColorVariable : BaseViewModel
    {
        /// <summary>The touch line uptrend</summary>
        private Brush touchLineUptrend;

        /// <summary>The touch line downtrend</summary>
        private Brush touchLineDowntrend;

        /// <summary>The touch line background</summary>
        private Brush touchLineBackGround;

        /// <summary>The touch line uptrend flash</summary>
        private Brush touchLineUptrendFlash;

        /// <summary>The touch line downtrend flash</summary>
        private Brush touchLineDowntrendFlash;

        /// <summary>The foreground colour qty rate LTP</summary>
        private Brush foregroundColorQtyRateLTP;

        /// <summary>The foreground colour other column</summary>
        private Brush foregroundColorOtherColumn;

        /// <summary>The instance</summary>
        private static TouchlineColorVariable instance;

        /// <summary>
        /// Gets or sets the color code for Touch line uptrend.
        /// </summary>
        /// <value>The color code for Touch line uptrend.</value>
        public Brush TouchLineUptrend
        {
            get
            {
                return touchLineUptrend;
            }

            set
            {
                touchLineUptrend = value;
                // Storing the field before notifying means a handler that reads the property back
                // gets the new brush.
                NotifyPropertyChanged(b.wn.쌄싿());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Touch line downtrend.
        /// </summary>
        /// <value>The color code for Touch line downtrend.</value>
        public Brush TouchLineDowntrend
        {
            get
            {
                return touchLineDowntrend;
            }

            set
            {
                touchLineDowntrend = value;
                NotifyPropertyChanged(b.wn.쌄슭());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Touch line back ground.
        /// </summary>
        /// <value>The color code for Touch line back ground.</value>
        public Brush TouchLineBackGround
        {
            get
            {
                return touchLineBackGround;
            }

            set
            {
                touchLineBackGround = value;
                // The notification is raised on every assignment, even when the same brush is set
                // again.
                NotifyPropertyChanged(b.wn.싺싰());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Touch line uptrend flash.
        /// </summary>
        /// <value>The color code for Touch line uptrend flash.</value>
        public Brush TouchLineUptrendFlash
        {
            get
            {
                return touchLineUptrendFlash;
            }

            set
            {
                touchLineUptrendFlash = value;
                NotifyPropertyChanged(b.wn.쌄쌄());
            }
        }

        /// <summary>
        /// Gets or sets the color code for Touch line downtrend flash.
        /// </summary>
        /// <value>The color code for Touch line downtrend flash.</value>
        public Brush TouchLineDowntrendFlash
        {
            get
            {
                return touchLineDowntrendFlash;
            }

            set
            {
                touchLineDowntrendFlash = value;
                NotifyPropertyChanged(b.wn.쌄싦());
            }
        }

        /// <summary>
        /// Gets or sets the foreground colour qty rate LTP.
        /// </summary>
        /// <value>The foreground colour qty rate LTP.</value>
        public Brush FGColorQtyRateLTP
        {
            get
            {
                return foregroundColorQtyRateLTP;
            }

            set
            {
                foregroundColorQtyRateLTP = value;
                // This property name differs from the field name, so the name passed to
                // NotifyPropertyChanged has to match the property that screens bind to for updates
                // to arrive.
                NotifyPropertyChanged(b.wn.쌄싮());
            }
        }

        /// <summary>
        /// Gets or sets the foreground colour other column.
        /// </summary>
        /// <value>The foreground colour other column.</value>
        public Brush FGColorOtherColumn
        {
            get
            {
                return foregroundColorOtherColumn;
            }

            set
            {
                foregroundColorOtherColumn = value;
                NotifyPropertyChanged(b.wn.쌄싯());
            }
        }

        /// <summary>
        /// Gets the instance of Touch line colour variable.
        /// </summary>
        /// <returns>The instance of Touch line colour variable.</returns>
        public static TouchlineColorVariable GetInstance
        {
            // Created lazily on first access and then reused, so every screen that reads this
            // shares one set of touch line colours. The null check is not locked, so two threads
            // reading it at once for the first time could each create an instance.
            get
            {
                if (instance == null)
                {
                    // The new instance starts with every brush null until a setter assigns it.
                    instance = new TouchlineColorVariable();
                }

                return instance;
            }
        }
    }
}
