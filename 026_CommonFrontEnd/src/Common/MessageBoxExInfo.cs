namespace CommonFrontEnd.Common
{
    /// <summary>
    /// What MessageBoxEx shows: owner, title, text, icon and buttons.
    /// </summary>
    public class MessageBoxExInfo
    {
    }
}
