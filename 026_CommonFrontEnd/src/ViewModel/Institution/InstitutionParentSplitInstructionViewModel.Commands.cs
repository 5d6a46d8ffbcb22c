/*
 * Maps each command of the split instruction screen to the method that does its work. Every
 * handler except quick split ignores the command argument. The handlers hold no logic of their
 * own, so a change in behaviour belongs in the target methods. A static property finds the open
 * quick split window, and the Esc handler acts only while the screen's view is open.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    using System.Linq;
    using System.Windows;
    using CommonFrontEnd.View.Institution;

    // The screen's commands, as its command properties name them, reach the methods of the other
    // parts that do their work.
    public partial class InstitutionParentSplitInstructionViewModel
    {
        private void SplitParentInstructionCommand_Click(object obj) => NewParentInstruction();
        /// <summary>
        /// Unlike the other handlers, this one passes the command parameter on.
        /// </summary>
        private void QuickSplitParentInstructionCommand_Click(object obj) => QuickSplit_Click(obj);
        private void ModifyParentInstructionCommand_Click(object obj) => ModifyParentInstruction();
        private void DeleteParentInstructionCommand_Click(object obj) => DeleteParentInstruction();
        private void ModifySplitInstructionCommand_Click(object obj) => ModifySplitInstruction();
        private void DeleteSplitInstructionCommand_Click(object obj) => DeleteSplitInstruction();
        private void RecallCommand_Click(object obj) => RecallSplitInstruction();
        private void ParentInfoCommand_Click(object obj) => ParentInfoClick();
        private void SplitInfoCommand_Click(object obj) => SplitInfoClick();
        private void CloneParent_Click(object obj) => CloneParentInstruction();
        private void AddCommand_Click(object obj) => AddButton();
        private void Allocation_Click(object obj) => AllocationClick();
        private void ButtonSplitBulk_Click(object obj) => Bulkchange();
        private void SFTPCommand_Click(object obj) => SFTPCommandClick();
        private void ClearFilterCommand_Click(object obj) => ClearAll();
        /// <summary>
        /// Opens a save dialog two folders above the working directory, then writes the parent
        /// instruction list to CSV and shows a success message.
        /// </summary>
        private void ExportExcelParent_Click(object obj) => OnExportAllClick();
        private void AllocationReportForParentBatch_Click(object obj) => FourPMCreateAllocationReportForParentBatch(false);

        /// <summary>The quick split window, while it is open.</summary>
        public static ParentQuickSplit parentQuickSplitWindow => Application.Current?.Windows.OfType<ParentQuickSplit>().FirstOrDefault();

        /// <summary>Hides the screen when it is open; the constructor calls it with no argument.</summary>
        private void CloseWindowOnEscCommand_Click(object obj = null)
        {
            // With no current Application the null-conditional gives null, so the == true check is
            // false and nothing is closed.
            if (Application.Current?.Windows.OfType<InstitutionParentSplitInstructionView>().Any() == true)
                CloseInstitutionParentSplitInstructionWindow();
        }
    }
}
