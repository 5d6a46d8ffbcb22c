namespace CommonFrontEnd.ViewModel.Institution
{
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.IO;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;

    // The fields that the other parts of this class read and write but that none declares.
    public partial class InstitutionParentSplitInstructionViewModel
    {
        // Backing fields of the visibility switches and of the bound lists.
        private static bool _buttonBulkChangeVisibility;
        private static bool _parentInstructionVisibility;
        private static bool _buttonSplitVisibility;
        private static bool _splitVisibility;
        private static bool _parentUploadVisibility;
        private static string _buttonSFTPInParentInstructionVisibility;
        private bool _isParentInfoEnabled;
        private bool _isSplitInfoEnabled;
        private ObservableCollection<string> _addSubMenuProfile_HL;
        private List<BrokerEmpanelmentModel> _viewSuccessCollection;

        // The four detail columns of the institution error log (CommonFunctions.WriteIntoInstitueErrorLogFile).
        private string logColumn1;
        private string logColumn2;
        private string logColumn3;
        private string logColumn4;

        // The same four columns, as the parent instruction checks fill them.
        private string str_dealerID;
        private string BuySellType;
        private string InstType;
        private string str_scripType;

        // One line of a batch file, queued in BatchOrderQueue.
        private string[] batchLineFields;

        // The allocation report file being written.
        private FileStream allocationReportStream;
        private StreamWriter allocationReportWriter;

        // Parent instruction id -> its split instruction ids, for the allocation report.
        private Dictionary<int, List<int>> reportedSplitIDsByParent;
        private Dictionary<int, List<int>> checkedSplitIDsByParent;

        private INSTAuthenticationProcessor instAuthenticationProcessor;

        // The side codes of an instruction (Order.BuySellFlag), the exchange name and the price
        // texts of the last traded price checks.
        private const string Buy = nameof(Common.Enumerations.Order.BuySellFlag.B);
        private const string Sell = nameof(Common.Enumerations.Order.BuySellFlag.S);
        private static readonly string ZALVITRO = Common.Enumerations.Exchange.ZALVITRO.ToString().ToUpper();
        private const string LastTrdRateFormatter = "{0:0.00}";
        private static readonly string price0 = string.Format(LastTrdRateFormatter, 0m);
        private const string pricesecl = "-";
        private const string CONST_STR_EMPTY = "";
        private const string GenericErrorMsg = Constants.GenericErrorMsg;

        // The parent instruction being built from a batch file line.
        private ParentInstructionModel parentInstructionRequest;
    }
}
