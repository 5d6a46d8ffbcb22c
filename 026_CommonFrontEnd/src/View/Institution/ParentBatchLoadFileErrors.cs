namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// The errors found in a parent instruction batch file.
    /// </summary>
    public partial class ParentBatchLoadFileErrors : System.Windows.Window
    {
    }
}
