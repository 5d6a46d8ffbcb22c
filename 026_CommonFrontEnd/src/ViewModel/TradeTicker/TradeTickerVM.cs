/*
 * Holds the bindable state for a trade ticker display: a background colour, previous and next
 * ticker text, two further text values and a separator visibility, each raising a property change
 * notification when set. A shared instance is created lazily through GetInstance, while the public
 * constructor still allows separate instances. A cached command passes its parameter to
 * CommonFunctions.SetWindowsLocation.
 */
using CommonFrontEnd.Common;
using System.Windows;
namespace CommonFrontEnd.ViewModel.TradeTicker
{
    public class TradeTickerVM : BaseViewModel
    {
        /// <summary>
        /// Colour and visibility are kept as strings taken from Resources rather than as typed
        /// brushes or Visibility values.
        /// </summary>
        private string _backGroundColor = Resources.White;
        public string BackGroundColor
        {
            get { return _backGroundColor; }
            set
            {
                _backGroundColor = value;
                NotifyPropertyChanged(nameof(BackGroundColor));
            }
        }
        /// <summary>
        /// The setters don't compare the old and new values, so assigning the same text again still
        /// raises a notification.
        /// </summary>
        private string _tickerText_prv = string.Empty;
        public string TradeTickerTextPrv
        {
            get { return _tickerText_prv; }
            set
            {
                _tickerText_prv = value;
                NotifyPropertyChanged(nameof(TradeTickerTextPrv));
            }
        }
        private string _tickerText_next = string.Empty;
        public string TradeTickerTextNext
        {
            get { return _tickerText_next; }
            set
            {
                _tickerText_next = value;
                NotifyPropertyChanged(nameof(TradeTickerTextNext));
            }
        }
        string _prev = string.Empty;
        public string Prev
        {
            get { return _prev; }
            set
            {
                _prev = value;
                NotifyPropertyChanged(nameof(Prev));
            }
        }
        string _next = string.Empty;
        public string Next
        {
            get { return _next; }
            set
            {
                _next = value;
                NotifyPropertyChanged(nameof(Next));
            }
        }
        private string _separatorVisibility = Resources.Collapsed;

        public string separatorVisibility
        {
            get { return _separatorVisibility; }
            set
            {
                _separatorVisibility = value;
                NotifyPropertyChanged(nameof(separatorVisibility));
            }
        }

        private static TradeTickerVM TTVM;
        /// <summary>
        /// The instance is created on first read and reused after that. An object built with new
        /// elsewhere is not this shared one.
        /// </summary>
        public static TradeTickerVM GetInstance
        {
            get
            {

                if (TTVM == null)
                {
                    TTVM = new TradeTickerVM();
                }
                return TTVM;
            }
        }
        /// <summary>
        /// Both ticker texts start as NO_DATA and the separator starts collapsed, so the view shows
        /// a placeholder until text is assigned.
        /// </summary>
        public TradeTickerVM()
        {
            TradeTickerTextNext = Resources.NO_DATA;
            TradeTickerTextPrv = Resources.NO_DATA;
            separatorVisibility = Resources.Collapsed;
        }

        #region Relay COmmands
        RelayCommand _myLocationChanged;
        public RelayCommand myLocationChanged
        {
            get
            {
                // The command is built on first access and then cached, so every binding gets the
                // same instance. Its parameter is passed unchanged to SetWindowsLocation.
                return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(a => CommonFunctions.SetWindowsLocation(a)));
            }
        }
        #endregion
    }

}
