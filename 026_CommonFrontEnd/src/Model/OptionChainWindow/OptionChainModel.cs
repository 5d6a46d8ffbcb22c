using System.Windows.Media;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.OptionChainWindow
{
    /// <summary>
    /// One strike of the option chain: the call and the put of that strike, their scrip codes and
    /// last traded prices. The brushes and the font are the chain grid's, set from the user's
    /// colour file.
    /// </summary>
    public class OptionChainModel : BaseViewModel
    {
        public static Brush TLineRowBgColor = Brushes.Black;
        public static Brush FGColorQtyRateLTP = Brushes.White;
        public static Brush FGColorOtherColumn = Brushes.White;
        public static Brush TouchlineUptrend = Brushes.White;
        public static Brush TouchLineDowntrend = Brushes.White;
        public static Brush UptrendFlash = Brushes.Blue;
        public static Brush DowntrendFlash = Brushes.Red;
        public static Brush UptrendFlashFG = Brushes.White;
        public static Brush DowntrendFlashFG = Brushes.White;
        public static Brush NoChangeFlashFG = Brushes.White;
        public static FontFamily GridFont = new FontFamily("Segoe UI");

        /// <summary>The scrip code of the underlying's future the strike was listed for.</summary>
        public long ScripCode { get; set; }

        public string StrikePrice { get; set; }

        public long CallScripCode { get; set; }

        public long PutScripCode { get; set; }

        private double _CLTP;
        public double CLTP
        {
            get { return _CLTP; }
            set { _CLTP = value; NotifyPropertyChanged(nameof(CLTP)); }
        }

        private double _PLTP;
        public double PLTP
        {
            get { return _PLTP; }
            set { _PLTP = value; NotifyPropertyChanged(nameof(PLTP)); }
        }
    }

    /// <summary>
    /// One future of the chosen underlying: its scrip code and id, expiry and last traded price.
    /// </summary>
    public class FutureChainModel : BaseViewModel
    {
        public static Brush TLineRowBgColor = Brushes.Black;
        public static Brush FGColorQtyRateLTP = Brushes.White;
        public static Brush FGColorOtherColumn = Brushes.White;
        public static Brush FutHorizontalGridLinesBrush = Brushes.Gray;
        public static Brush FutVerticalGridLinesBrush = Brushes.Gray;

        public long ScripCode { get; set; }

        public string ScripId { get; set; }

        public string ExpiryDate { get; set; }

        private double _LTP;
        public double LTP
        {
            get { return _LTP; }
            set { _LTP = value; NotifyPropertyChanged(nameof(LTP)); }
        }
    }
}
