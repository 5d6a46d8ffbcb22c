namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// Columns the instruction report can be grouped by.
    /// </summary>
    public enum ParentSplitGroupingColumns
    {
    }
}
