namespace CommonFrontEnd.ViewModel.OptionChainWindow
{
    /// <summary>
    /// View model of the option chain.
    /// </summary>
    public class OptionChainVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
    }
}
