namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The details of a client-wise or scrip-wise net position row.
    /// </summary>
    public partial class NetPositionCWSWDetailsVM : BaseViewModel
    {
    }
}
