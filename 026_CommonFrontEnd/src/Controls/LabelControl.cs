namespace CommonFrontEnd.Controls
{
    /// <summary>
    /// Label of the front end's forms.
    /// </summary>
    public partial class LabelControl : System.Windows.Controls.Label
    {
    }
}
