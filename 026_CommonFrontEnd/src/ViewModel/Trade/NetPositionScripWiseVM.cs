namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The scrip-wise net position window.
    /// </summary>
    public partial class NetPositionScripWiseVM : BaseViewModel
    {
    }
}
