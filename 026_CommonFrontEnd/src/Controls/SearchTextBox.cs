namespace CommonFrontEnd.Controls
{
    /// <summary>
    /// Text box of the search fields.
    /// </summary>
    public class SearchTextBox : System.Windows.Controls.TextBox
    {
    }
}
