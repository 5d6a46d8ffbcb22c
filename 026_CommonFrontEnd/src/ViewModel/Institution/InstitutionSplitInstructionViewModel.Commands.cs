namespace CommonFrontEnd.ViewModel.Institution
{
    // The screen's commands and check box handlers, as its properties name them, reach the
    // methods of the other parts that do their work.
    public partial class InstitutionSplitInstructionViewModel
    {
        private void OnStartTimeCheck() => OnStartTimeNow();
        private void OnEndTimeCheck() => OnEndTimeCustom();
        private void OnCopyInstructionCheck() => OnCopyParentInstruction();
        private void OnWindowCloseEsc(object obj) => CloseInstTerminal();
        private void ModificationFormSubmitCommand(object obj) => InstitutionSplitInstructionSaveExecute();
        private void OnActionSearchScripByScripNameCommand(object obj) => OpenScripSearch();
        private void OnAccountTextChanged(object obj) => AccountChanged(obj);
    }
}
