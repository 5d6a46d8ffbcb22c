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
    }
}
