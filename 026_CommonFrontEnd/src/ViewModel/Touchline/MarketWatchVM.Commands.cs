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
        // The user's own watches (FileType UserDefine) are chosen in the user-defined combo; the
        // plain selection command is the markets (indices) combo's.
        private void scripProfile_SelectedItem(object a) => ExecuteNewWatchTLClick(a);
        private void UsersByWatchSelectionChanged(object a) => ExecuteOpenSelectionClick(a);
        private void PreDefinedSelectionChanged(object a) => OnClickOfPreDefinedCombo(a);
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
        private void OnClickOfExportExcel(object a) => OnExecuteMyCommand(a);
        private void OpenOrderEntry(object a) => ExecuteMouseRightButtonForBuySell(a);
        // The column profile (primary or secondary) opens the profile settings on tab 0, the colours on tab 1.
        private void Open_Selected_Profile(object a) => OpenProfileSettings(0);
        private void ShowSecondaryColumnProfile(object a) => OpenProfileSettings(0);
        private void ColorProfile(object a) => OpenProfileSettings(1);
        // A double click and Enter show the row's market picture; Escape hands the focus back to the main window.
        private void DataGrid_TouchLineDoubleClick(object a) => ShowMarketPicture(a);
        private void ShortCut_KeyEnter(object a) => ShowMarketPicture(a);
        private void ShortCut_KeyEscape(object a) => _FocusMainWindow(a);
        private void ShortCut_KeyEnterScrips(object a) => _OpenScripInsert();
        // Cut keeps the selected row, paste moves it to the row selected then.
        private void DataGrid_TouchLine_Cut(object a) => _DragStart(a);
        private void DataGrid_TouchLine_Paste(object a) => _DropScrip(a);
        private void OnClickOfDistributeProfile(object a) => OnSubmenuSelection(a);
        private void AddMenuColumnProfile(object a) => GetAddSubMenuProfiles();
        private void SaveColProfileClick(object a) => btnCPSave();
        // Typing in the scrip id or code box filters the rows.
        private void OnScrollPage() => Locate();
        // A named, existing column profile is saved over with the grid's columns.
        private void btnCPSave(string profileName) => SaveProfileForSelectedScripAndSequence(profileName);

        // The row updates and the row writer under the names they are called by.
        // The market movers of a mover kind and group, on a selection and on each tick of the rotation.
        private void OnClickOfMarketMovers(string moverKind, string group) => LoadMarketWatchLine(moverKind, group);
        private void FetchMarketMovers(string moverKind, string group) => LoadMarketWatchLine(moverKind, group);

        private void UpdateGrid(int row, ScripDetails scripDetails) => UpdateTouchlineRow(row, scripDetails);
        private void UpdateTouchlineRow(int row, ScripDetails scripDetails, int leg) => UpdateScripData(row, scripDetails, leg);
        private void UpdateGrid(int row, ScripDetails scripDetails, int leg) => UpdateScripData(row, scripDetails, leg);
        private void UpdateMarketWatchLegItem(int row, ScripDetails scripDetails, int leg = 0) => UpdateScripData(row, scripDetails, leg);
        private static void ResetMarketWatchLegItem(MarketWatchModel item) => ResetTouchlineData(item);
        private void UpdateScripinWatch(object model, string updateType) => updateMarketWatchList(model, updateType);
        private void writeToCsv(MarketWatchModel model, StreamWriter writer, string separator) => Write_MWDataToFile(model, writer, separator);
        private void ExportRowData(MarketWatchModel model, StreamWriter writer, string separator) => Write_MWDataToFile(model, writer, separator);
        // A blank row goes in as a found scrip does: below the selected row, or last.
        private void AddRowToWatch(MarketWatchModel row, string rowKind) => updateMarketWatchList(row, FrontEndConstants.FindScrip);

        // A formula's variable (a column of the row) read as a number.
        private double ChagesFromatue(string columnName, int row) => ObjectValue(columnName, row);

        // The figures of the row writer, read from the broadcast memory.
        private string GetCloseRate(int scripCode, int precision) => _ClosePriceColor(scripCode, precision);
        private string GetFiftyTwoWeekHigh(int scripCode, string ltp, int precision) => _WeekHighColor(scripCode, ltp, precision);
        private string GetFiftyTwoWeekLow(int scripCode, string ltp, int precision) => _WeeklowColor(scripCode, ltp, precision);
        private string GetTotalTradedValue(int scripCode) => _SetTradedValueColor(scripCode);
        private string GetChange(int scripCode) => _SetProductDiffColor(scripCode);

        // The default profile's scrips (MarketWatch1, else MarketWatchExchange) when no tab or stored profile names one.
        private static string[] Default3Records(string[] records) => GetScripProfileNames(records);
        private static string[] GetNoScriptRecords(string[] records) => GetScripProfileNames(records);
        private static string[] LoadDefaultProfileScrips(string[] records) => GetScripProfileNames(records);

        // The column profile of a watch, or of the policy chosen, applied to the grid.
        private static void InitialiseColumnsMW(string watchName, bool policyChosen) => LoadColumns(watchName, policyChosen);
        private static void LoadWatchScrips(string watchName, bool policyChosen) => LoadColumns(watchName, policyChosen);
    }
}
