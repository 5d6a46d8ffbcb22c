namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The segments whose trades the trade feed sends (MemoryManager.InvokeAD2TR); trades of the
    /// other segments are always sent.
    /// </summary>
    public partial class TradeFeedSettingsVM
    {
        private bool _derivativeChecked;
        public bool derivativeChecked
        {
            get { return _derivativeChecked; }
            set { _derivativeChecked = value; NotifyPropertyChanged(); }
        }

        private bool _currencyChecked;
        public bool currencyChecked
        {
            get { return _currencyChecked; }
            set { _currencyChecked = value; NotifyPropertyChanged(); }
        }

        private bool _commodityChecked;
        public bool commodityChecked
        {
            get { return _commodityChecked; }
            set { _commodityChecked = value; NotifyPropertyChanged(); }
        }
    }
}
