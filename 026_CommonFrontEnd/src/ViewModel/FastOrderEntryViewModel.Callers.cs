using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The fast order entry view model under the names its callers use (FastOrderEntryVM,
    /// FastOrderEntryWindowVM): its instance, window, selected scrip, side and focus.
    /// </summary>
    partial class FastOrderEntryViewModel
    {
        /// <summary>The one instance, null until the fast window's view model is first made.</summary>
        public static FastOrderEntryViewModel objFOE => _fastOrderEntryViewModel;

        /// <summary>The fast window last opened.</summary>
        public static FastOrderEntryWindow lastSelectedFastOrderEntryWindow
        {
            get { return FastOrderEntryWindow; }
            set { FastOrderEntryWindow = value; }
        }

        /// <summary>The scrip id picked in the fast window, null while it has none.</summary>
        public static string FOESelectedScrip => _fastOrderEntryViewModel?.FOESelectedScripId;

        /// <summary>Shows the window on the side named (Buy or Sell): BuySellClick turns the side over.</summary>
        public void BuySellWindow(object side)
        {
            bool sell = side != null && side.ToString().ToUpper().StartsWith("S");
            BuySellClick(sell ? "BUY" : "SELL");
        }

        /// <summary>Restores the tab order and focus of the default focus setting.</summary>
        public void SetFOETabindex() => SetDefaultFocus();

        public void SetFocusInQty()
        {
            FastOrderEntryWindow?.cQtyFOE.Focus();
            IsQtyFocus = true;
        }
    }
}
