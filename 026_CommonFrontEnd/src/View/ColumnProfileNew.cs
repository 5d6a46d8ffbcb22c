namespace CommonFrontEnd.View
{
    /// <summary>
    /// Column profile of a grid.
    /// </summary>
    public partial class ColumnProfileNew : System.Windows.Window
    {
    }
}
