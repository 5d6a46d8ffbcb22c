namespace CommonFrontEnd.ViewModel.Institution
{
    using System.Collections.Generic;
    using System.Text.RegularExpressions;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;

    // The fields that the other parts of this class read and write but that none declares.
    public partial class InstitutionSplitInstructionViewModel
    {
        // The four detail columns of the institution error log (CommonFunctions.WriteIntoInstitueErrorLogFile).
        private string logColumn1;
        private string logColumn2;
        private string logColumn3;
        private string logColumn4;

        // The first entry of the parent id list: no parent, a new split. Its text is not in the
        // tree; a placeholder of its name stands for it.
        private readonly string 쌘쌕 = "쌘쌕";

        // An account made of digits only.
        private static readonly Regex digitsOnlyRegex = new Regex("^[0-9]+$");

        // The chosen parent's quantity is all traded.
        private bool isParentFullyTraded;

        // The split quantity before a modification.
        private long previousSplitQuantity;

        // The instructions being sent (ETI 4031 and 4032).
        private ParentInstructionModel parentInstructionRequest;
        private MainInstructionModel splitInstructionRequest;

        private INSTAuthenticationProcessor instAuthenticationProcessor;

        // The session, read as AppData.
        private static MarketWatch.Shared.SessionData AppData => MarketWatch.Shared.SessionData.GETInstance;

        // The split flag of the instruction being sent, which the replies are matched against.
        private static string SplitAUD => SplitInstrcutionModelDeclaration.SplitAUD;

        // The same no-parent entry, as the time checks read it.
        private string _parentID => 쌘쌕;

        // The split instructions of a quick split and of a bulk price change, sent one by one.
        private List<MainInstructionModel> normalSplitInstructionModels = new List<MainInstructionModel>();
        private List<MainInstructionModel> splitBulkChangeInstructionModels = new List<MainInstructionModel>();
        private int qsplitsUBmitted;
        private int successSplitCount;

        // The start and end time checks' log columns.
        private string _startTimeCompareErrMsg;
        private string _endTimeCompareErrMsg;
        private string _endTimeCompareErrMsg1;
        private string _endTimeCompareErrMsg2;
        private bool _isStartTimeNow;
    }
}
