using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM
    {
        /// <summary>
        /// Shows an equity scrip chosen elsewhere (the market watch, a search) in the scrip
        /// information pane: the scrip becomes the one the view model describes and its details
        /// (lot, tick, group, limits, alerts) are read, without resetting the order being entered.
        /// </summary>
        public void SetScripInfo2val_EQ(long scripCode)
        {
            _Selected_EXCH = Exchanges.ZALVITRO.ToString();
            _ScripSelectedSegment = ScripSegment.Equity.ToString();
            _ScripSelectedCode = scripCode;
            NotifyPropertyChanged(nameof(Selected_EXCH));
            NotifyPropertyChanged(nameof(ScripSelectedSegment));
            NotifyPropertyChanged(nameof(ScripSelectedCode));
            LoadScripDetails();
        }

        /// <summary>The same for the first scrip information pane.</summary>
        public void SetScripInfoval_EQ(long scripCode) => SetScripInfo2val_EQ(scripCode);
    }
}
