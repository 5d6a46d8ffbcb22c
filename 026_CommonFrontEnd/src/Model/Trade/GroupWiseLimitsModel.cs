/*
 * Holds one group's buy and sell values, the amounts still available on each side, and a status
 * text. Change notification comes from the inherited BaseViewModel: each setter writes its field
 * and then calls NotifyPropertyChanged with the matching ObservableProperties entry.
 */
namespace CommonFrontEnd.Model.Trade
{
    public class GroupWiseLimitsModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        private string _Group;
        private double _BuyValue;
        private double _SellValue;
        /// <summary>
        /// AvlBuy and AvlSell are stored, not computed from BuyValue and SellValue. Whoever updates
        /// a value must also set the matching available figure.
        /// </summary>
        private double _AvlBuy;
        private double _AvlSell;
        private string _Status;

        public string Group
        {
            get { return _Group; }
            set
            {
                _Group = value;
                NotifyPropertyChanged(ObservableProperties.Group);
            }
        }

        public double BuyValue
        {
            get { return _BuyValue; }
            set
            {
                _BuyValue = value;
                NotifyPropertyChanged(ObservableProperties.BuyValue);
            }
        }

        public double SellValue
        {
            get { return _SellValue; }
            set
            {
                _SellValue = value;
                NotifyPropertyChanged(ObservableProperties.SellValue);
            }
        }

        public double AvlBuy
        {
            get { return _AvlBuy; }
            set
            {
                _AvlBuy = value;
                NotifyPropertyChanged(ObservableProperties.AvlBuy);
            }
        }

        public double AvlSell
        {
            get { return _AvlSell; }
            set
            {
                _AvlSell = value;
                NotifyPropertyChanged(ObservableProperties.AvlSell);
            }
        }

        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
                NotifyPropertyChanged(ObservableProperties.Status);
            }
        }

    }
}
