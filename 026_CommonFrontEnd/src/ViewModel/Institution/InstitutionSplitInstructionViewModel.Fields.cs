namespace CommonFrontEnd.ViewModel.Institution
{
    using System.Text.RegularExpressions;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;

    // The fields that the other parts of this class read and write but that none declares.
    public partial class InstitutionSplitInstructionViewModel
    {
        // The four detail columns of the institution error log (CommonFunctions.WriteIntoInstitueErrorLogFile).
        private string 쌘싆;
        private string 쌘싪;
        private string 쌘쌗;
        private string 쌘싇;

        // The first entry of the parent id list: no parent, a new split. Its text is not in the
        // tree; a placeholder of its name stands for it.
        private readonly string 쌘쌕 = "쌘쌕";

        // An account made of digits only.
        private static readonly Regex 쌘슮 = new Regex("^[0-9]+$");

        // The chosen parent's quantity is all traded.
        private bool 쌘싙;

        // The split quantity before a modification.
        private long 쌘쌞;

        // SelectedDateTime's result: the chosen start and end times are valid.
        private bool 쌘싽;

        // The instructions being sent (ETI 4031 and 4032).
        private ParentInstructionModel 쌘슨;
        private MainInstructionModel 쌘쌃;

        private INSTAuthenticationProcessor 슩쌋;
    }
}
