namespace CommonFrontEnd.Common
{
    /// <summary>
    /// A key with its modifiers that opens a screen.
    /// </summary>
    public class HotKey
    {
    }
}
