namespace CommonFrontEnd.ViewModel.Login
{
    /// <summary>
    /// The view model of the trader password reset window.
    /// </summary>
    public partial class TraderPasswordResetVM : BaseViewModel
    {
    }
}
