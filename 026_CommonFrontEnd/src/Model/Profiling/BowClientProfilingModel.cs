namespace CommonFrontEnd.Model.Profiling
{
    /// <summary>
    /// One client of the back-office client master.
    /// </summary>
    public class BowClientProfilingModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
    }
}
