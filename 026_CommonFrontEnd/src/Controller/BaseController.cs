namespace CommonFrontEnd.Controller
{
    /// <summary>
    /// Serialises a request and sends it to the order gateway.
    /// </summary>
    public class BaseController
    {
    }
}
