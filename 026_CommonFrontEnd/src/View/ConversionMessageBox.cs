namespace CommonFrontEnd.View
{
    /// <summary>
    /// Asks which files to convert.
    /// </summary>
    public partial class ConversionMessageBox : System.Windows.Window
    {
    }
}
