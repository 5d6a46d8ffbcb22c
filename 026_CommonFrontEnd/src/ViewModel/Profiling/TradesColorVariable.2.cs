/*
 * Keeps three brushes for trade display in one shared, lazily created object, and raises a change
 * notification from each setter so that bound views pick up a new colour.
 */
using System.Windows.Media;

namespace CommonFrontEnd.ViewModel.Profiling
{
    internal class TradesColorVariable : BaseViewModel
    {
        Brush _TradesBackGround;
        Brush _BuyTrade;
        Brush _SellTrade;

        static TradesColorVariable oTradesColorVariable;

        public Brush TradesBackGround
        {
            get { return _TradesBackGround; }
            set
            {
                _TradesBackGround = value;
                // The string must match the property name exactly, or bindings on it won't
                // refresh.
                NotifyPropertyChanged("TradesBackGround");
            }
        }
        public Brush BuyTrade
        {
            get { return _BuyTrade; }
            set
            {
                _BuyTrade = value;
                NotifyPropertyChanged("BuyTrade");
            }
        }
        public Brush SellTrade
        {
            get { return _SellTrade; }
            set
            {
                _SellTrade = value;
                NotifyPropertyChanged("SellTrade");
            }
        }

        public static TradesColorVariable GetInstance
        {
            get
            {
                // The object is created on the first read, and the same one is returned
                // afterwards.
                if (oTradesColorVariable == null)
                {
                    oTradesColorVariable = new TradesColorVariable();
                }
                return oTradesColorVariable;
            }
        }
    }
}
