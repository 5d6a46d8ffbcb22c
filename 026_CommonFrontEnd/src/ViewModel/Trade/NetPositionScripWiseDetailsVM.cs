namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The details of a scrip-wise net position row.
    /// </summary>
    public partial class NetPositionScripWiseDetailsVM : BaseViewModel
    {
    }
}
