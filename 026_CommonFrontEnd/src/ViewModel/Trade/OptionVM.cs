namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The trade options window.
    /// </summary>
    public partial class OptionVM : BaseViewModel
    {
    }
}
