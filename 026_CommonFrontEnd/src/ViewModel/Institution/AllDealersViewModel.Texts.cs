namespace CommonFrontEnd.ViewModel.Institution
{
    // The texts of the all-dealers window: its grid lines and its CSV export.
    public partial class AllDealersViewModel
    {
        private const string settingAsVisible = "All";
        private const string FilterCSV = "CSV files (*.csv)|*.csv";
        private const string ExportMessage = "Exported to ";
        private const string MsgBoxExport = "Export";
        private const string exportError = "The file could not be written.";
        private const string Errormsg = "Error";
    }
}
