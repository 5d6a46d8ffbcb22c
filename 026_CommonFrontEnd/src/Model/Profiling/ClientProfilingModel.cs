namespace CommonFrontEnd.Model.Profiling
{
    /// <summary>
    /// One client of the client master, as the client profiling screen shows it.
    /// </summary>
    public class ClientProfilingModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
    }
}
