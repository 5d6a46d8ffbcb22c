namespace CommonFrontEnd.ViewModel
{
    public partial class MainWindowVM
    {
        /// <summary>The menu's allocation report of the parent batch (a full file, not the hourly one).</summary>
        private void AllocationReport_ForParentBatch1_Click(object obj)
            => Institution.InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateAllocationReportForParentBatch(false);

        /// <summary>The menu's file of the parent instructions' execution (as the 4 PM run writes it).</summary>
        private void ExecutionReport_ForParentBatch1_Click(object obj)
            => Institution.InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateFileForParentInstBatch(2);
    }
}
