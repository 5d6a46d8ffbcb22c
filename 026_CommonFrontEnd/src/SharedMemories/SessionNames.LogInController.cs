namespace CommonFrontEnd.Controller
{
    // The login session, as the split instruction screen reads it (LogInController.GETInstance.InstId, ...).
    public class LogInController : SharedMemories.SIngletonClass
    {
    }
}
