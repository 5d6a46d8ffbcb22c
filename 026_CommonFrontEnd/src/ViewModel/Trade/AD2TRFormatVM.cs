namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The AD2TR trade file format window.
    /// </summary>
    public partial class AD2TRFormatVM : BaseViewModel
    {
    }
}
