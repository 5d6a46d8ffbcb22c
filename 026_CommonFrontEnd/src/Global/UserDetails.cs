namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The market watch tab the user has open: its name and its type.
    /// </summary>
    public class UserDetails
    {
        public static string SelectedTab { get; set; }

        public static string SelectedTabType { get; set; }
    }
}
