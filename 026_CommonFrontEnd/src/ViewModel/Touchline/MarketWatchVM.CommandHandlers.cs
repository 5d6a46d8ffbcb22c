/*
 * Routes the market watch view's commands to handler methods of this view model, most of them
 * forwarding to one other method of the class and some ignoring the command parameter. The filter
 * handlers switch FilterVisibility between two values and reset the scrip ID and code filter
 * boxes. The predicates match MarketWatchModel rows by prefix, either against typedSearchText or
 * against those two boxes. A nested class holds three numbered slots, each with a scrip code, an
 * index and a key.
 */
namespace CommonFrontEnd.ViewModel.Touchline
{
    using System.ComponentModel;
    using System.Windows.Controls.Primitives;

    using CommonFrontEnd.Model;

    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        private void OnCommand01(object a) => ShowHideToolbar(a);

        private void OnCommand02(object a) => ApplyDefaultFontStyle(a);

        /// <summary>
        /// Two commands open profile settings with argument 0, while OnCommand05 passes 1; the
        /// argument goes through unchanged.
        /// </summary>
        private void OnCommand03(object a) => this.OpenProfileSettings(0);

        private void OnCommand04(object a) => this.OpenProfileSettings(0);

        private void OnExportToText(object a) => exportToText();

        private void OnCommand05(object a) => this.OpenProfileSettings(1);

        private void OnExecuteMyCommand(object a) => ExecuteMyCommand();

        private void OnCommand06(object a) => this.MarketMoverSettings();

        private void OnCommand07(object a) => this.OpenTouchLineShortcutWatch(a);

        private void OnCommand08(object a) => _ChangeGridLines();

        private void OnCommand09(object a) => TabsClosing();

        /// <summary>
        /// The command parameter is ignored, and the row insert always receives the value from
        /// b.wn.슱().
        /// </summary>
        private void OnInsertBlankRow(object a) => Insert_Blank_row(b.wn.슱());

        private void OnCommand10(object a) => _FocusMainWindow(a);

        private void OnCommand11(object a) => this._DragStart(a);

        private void OnCommand12(object a) => _DropScrip(a);

        private void OnCommand13(object a) => this.ScrollToLastItem();

        private void OnCommand14(object a) => this.ScrollToFirstItem();

        private void OnCommand15(object a) => ShowMarketPicture(a);

        private void OnDeleteScripsRow(object a) => Delete_Scrips_row();

        private void OnSubmenuSelectionCommand(object a) => OnSubmenuSelection(a);

        private void OnCommand16(object a) => _OpenScripInsert();

        private void OnCommand17(object a) => _OpenScripInsert();

        private void OnCommand18(object a) => GetAddSubMenuProfiles();

        private void OnDeleteTabItems(object a) => this.DeleteTabItems_Click(a);

        /// <summary>
        /// When FilterVisibility equals the b.wn.쌢싊() value it becomes the b.wn.슴싔() value, and any
        /// other current value becomes b.wn.쌢싊(), so repeated calls alternate between the two.
        /// </summary>
        private void ToggleFilterVisibility(object a)
        {
            if (FilterVisibility == b.wn.쌢싊())
                FilterVisibility = b.wn.슴싔();
            else
                FilterVisibility = b.wn.쌢싊();
        }

        /// <summary>
        /// Each box is reset only if it is not already empty, so a property setter runs only when
        /// its value changes.
        /// </summary>
        private void ClearFilterText(object a)
        {
            if (txtScripID != string.Empty)
                txtScripID = string.Empty;
            if (txtScripCode != string.Empty)
                txtScripCode = string.Empty;
        }

        private void ShowFilterButton(object a)
        {
            // The parameter is cast with as and used at once, so the command must be bound with
            // the ToggleButton itself as its parameter.
            ToggleButton toggleButton = a as ToggleButton;
            toggleButton.IsChecked = true;
            FilterVisibility = b.wn.슴싔();
        }

        private void HideFilter(object a)
        {
            // Unchecks the same button and gives FilterVisibility the value that ShowFilterButton
            // replaces.
            ToggleButton toggleButton = a as ToggleButton;
            toggleButton.IsChecked = false;
            FilterVisibility = b.wn.쌢싊();
        }

        private void OnCommand19(object a) => OpenScripInfo();

        private void OnCommand20(object a) => btnCPSave();

        private void OnSaveProfileSelection(object a) => OnClickOfSaveProfileSelection(a);

        /// <summary>
        /// This match is case-sensitive against typedSearchText, unlike the txtScripID filters, which lower-case
        /// both sides.
        /// </summary>
        private bool ScripIdStartsWithSearch(MarketWatchModel a) => a.ScriptId0.StartsWith(typedSearchText);

        /// <summary>
        /// Applies the same case-sensitive prefix test as ScripIdStartsWithSearch.
        /// </summary>
        private bool ScripIdStartsWithSearchText(MarketWatchModel a) => a.ScriptId0.StartsWith(typedSearchText);

        /// <summary>
        /// A row must pass both tests. The ID test trims and lower-cases the typed text, while the
        /// code test trims it and compares it with the code's decimal string. So "50" matches code
        /// 500325, and empty boxes match every row because every string starts with an empty one.
        /// </summary>
        private bool FilterByScripIdAndCode(object a) =>
            ((MarketWatchModel)a).ScriptId0.ToLower().StartsWith(txtScripID.Trim().ToLower())
            && ((MarketWatchModel)a).Scriptcode0.ToString().StartsWith(txtScripCode.Trim());

        /// <summary>
        /// Used when only the ID box applies, so "ab" matches both "ABC" and "abd".
        /// </summary>
        private bool FilterByScripId(object a) =>
            ((MarketWatchModel)a).ScriptId0.ToLower().StartsWith(txtScripID.Trim().ToLower());

        /// <summary>
        /// Only a prefix of the digits is checked, so "5" matches codes 5, 52 and 500100.
        /// </summary>
        private bool FilterByScripCode(object a) =>
            ((MarketWatchModel)a).Scriptcode0.ToString().StartsWith(txtScripCode.Trim());

        public partial class TlineListData
        {
            /// <summary>
            /// The three parallel slots, numbered 0, 1 and 2, each pair a scrip code with an index
            /// and a key, and they hold default values until they are set.
            /// </summary>
            public int ScripCode0
            {
                get; set;
            }

            public int ScripCode1
            {
                get; set;
            }

            public int ScripCode2
            {
                get; set;
            }

            public int index0
            {
                get; set;
            }

            public int index1
            {
                get; set;
            }

            public int index2
            {
                get; set;
            }

            public string key0
            {
                get; set;
            }

            public string key1
            {
                get; set;
            }

            public string key2
            {
                get; set;
            }
        }
    }
}
