using System.IO;
using CommonFrontEnd.Model;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM
    {
        // The touchline's commands, handled by the methods written under other names.
        private void AddScripByDrop(object a) => _DropScrip(a);
        private void TabSelectionChanged(object a) => OnTabSelectionChanged(a);
        private void scripProfile_SelectedItem(object a) => ExecuteOpenSelectionClick(a);
        private void MarketMoversSelectionChanged(object a) => OnClickOfMarketMoversCombo(a);
        private void FontSelection(object a) => ExecuteChooseFontsClick(a);
        private void ExportText(object a) => OnExportToText(a);
        private void GridLines_Hide(object a) => _ChangeGridLines();
        private void DataGrid_InsertBlank(object a) => OnInsertBlankRow(a);
        private void DataGrid_End_Select(object a) => ScrollToLastItem();
        private void DataGrid_Home_Select(object a) => ScrollToFirstItem();
        private void DataGrid_Delete_Scrips(object a) => OnDeleteScripsRow(a);
        private void OnClickOfAddScrips(object a) => _OpenScripInsert();
        private void DeleteTabItem(object a) => OnDeleteTabItems(a);
        private void FilterVisibility_HideShow(object a) => ToggleFilterVisibility(a);
        private void OnClickClearFilters(object a) => ClearFilterText(a);
        private void OnClickHideShowFilter(object a) => HideFilter(a);
        private void InfoWin(object a) => OpenScripInfo();
        private void SaveProfileClick(object a) => OnSaveProfileSelection(a);
        private void ExecuteCommand() => ExecuteMyCommand();

        // The row updates and the row writer under the names they are called by.
        // The market movers of a mover kind and group, on a selection and on each tick of the rotation.
        private void OnClickOfMarketMovers(string moverKind, string group) => LoadMarketWatchLine(moverKind, group);
        private void FetchMarketMovers(string moverKind, string group) => LoadMarketWatchLine(moverKind, group);

        private void UpdateGrid(int row, ScripDetails scripDetails) => UpdateTouchlineRow(row, scripDetails);
        private void UpdateGrid(int row, ScripDetails scripDetails, int leg) => UpdateScripData(row, scripDetails, leg);
        private void UpdateMarketWatchLegItem(int row, ScripDetails scripDetails, int leg = 0) => UpdateScripData(row, scripDetails, leg);
        private static void ResetMarketWatchLegItem(MarketWatchModel item) => ResetTouchlineData(item);
        private void UpdateScripinWatch(object model, string updateType) => updateMarketWatchList(model, updateType);
        private void 슥(object model, string updateType) => updateMarketWatchList(model, updateType);
        private void writeToCsv(MarketWatchModel model, StreamWriter writer, string separator) => Write_MWDataToFile(model, writer, separator);
        private void ExportRowData(MarketWatchModel model, StreamWriter writer, string separator) => Write_MWDataToFile(model, writer, separator);
    }
}
