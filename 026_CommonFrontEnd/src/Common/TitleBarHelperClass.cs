namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Base window of the front end's screens; also reads and writes the settings files.
    /// </summary>
    public class TitleBarHelperClass : System.Windows.Window
    {
    }
}
