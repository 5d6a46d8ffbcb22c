namespace CommonFrontEnd.Global
{
    public static partial class Global
    {
        /// <summary>Whether the parent and split instruction lists are shown (set by the main window's menus for the user's role).</summary>
        public static string ParentListVisibility { get; set; }
        public static string SplitListVisibility { get; set; }
    }
}
