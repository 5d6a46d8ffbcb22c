using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    // The order entry window under the names the institutional order list calls.
    partial class OrderEntryVM
    {
        /// <summary>Puts the window in buy mode ("01") or sell mode ("02").</summary>
        public void TheBFMode(string mode)
        {
            BuySellBrdcast(mode == "02" ? global::b.wn.슮싿() : global::b.wn.싩싖());
        }

        /// <summary>Fills the window from an institutional order (INST client, EOD).</summary>
        public void SetOrderModel(OrderModel order)
        {
            FillFromInstitutionalOrder(order);
        }
    }
}
