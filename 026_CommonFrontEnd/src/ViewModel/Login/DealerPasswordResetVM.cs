namespace CommonFrontEnd.ViewModel.Login
{
    /// <summary>
    /// The view model of the dealer password reset window.
    /// </summary>
    public class DealerPasswordResetVM : BaseViewModel
    {
    }
}
