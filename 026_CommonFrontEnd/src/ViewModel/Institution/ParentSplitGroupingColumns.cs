namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The ParentSplitGroupingColumns values that InstructionReportViewModel uses.
    /// </summary>
    public enum ParentSplitGroupingColumns
    {
        ScripID,
        BuyOrSell,
        Scheme,
        MemberName,
        OnBehalfDealer,
        NewInstructionStatusDescription
    }
}
