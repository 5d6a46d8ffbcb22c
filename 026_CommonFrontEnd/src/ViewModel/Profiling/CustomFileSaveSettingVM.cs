/*
 * Load fills the two column lists from the "Columns" setting, and the Add, AddAll, Remove and
 * RemoveAll commands then shift names between them through Move, so each of the 19 trade fields
 * sits in exactly one list. SaveSettings writes the selected list in its current order, together
 * with the format and the flag, then saves the settings file and closes the window. Cancel runs
 * Load again and then closes, so any unsaved moves in this instance are dropped. The settings
 * parser is shared through MainWindowVM.parser.
 */
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Profiling;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// View model of the custom file save settings window: which fields of a trade the saved
    /// trade file holds and in which order, its format, and whether the file is written for the
    /// back-office client ids; kept in the main settings file.
    /// </summary>
    public class CustomFileSaveSettingVM : BaseViewModel
    {
        /// <summary>
        /// All three keys (Columns, Format, BackOfficeClient) are read and written under this
        /// section.
        /// </summary>
        private const string FileSection = "CustomFileSave";

        /// <summary>The fields of a trade the trade file can hold, in the order of the full file.</summary>
        private static readonly string[] tradeFields =
        {
            "ScripCode", "ScripID", "TraderId", "Rate", "LastQty", "OppMemberId", "Reserved", "TimeOnly", "DateOnly", "Client",
            "BSFlag", "OrderType", "OrderID", "ClientType", "ISIN", "ScripGroup", "SettlementNo", "OrderTimeStamp", "SenderLocationID"
        };

        public ObservableCollection<string> AvailableColumns { get; } = new ObservableCollection<string>();
        public ObservableCollection<string> SelectedColumns { get; } = new ObservableCollection<string>();

        public string SelectedAvailableColumn { get; set; }
        public string SelectedSelectedColumn { get; set; }

        private string fileFormat;
        /// <summary>CSV, TXT (pipe separated) or XLS.</summary>
        public string FileFormat { get { return fileFormat; } set { fileFormat = value; NotifyPropertyChanged(nameof(FileFormat)); } }

        private bool isBackOfficeClient;
        public bool IsBackOfficeClient { get { return isBackOfficeClient; } set { isBackOfficeClient = value; NotifyPropertyChanged(nameof(IsBackOfficeClient)); } }

        private RelayCommand add, addAll, remove, removeAll, save, cancel;
        public RelayCommand Add => add ?? (add = new RelayCommand(o => Move(SelectedAvailableColumn, AvailableColumns, SelectedColumns)));
        /// <summary>
        /// ToList takes a copy first, because Move removes items from the collection being walked,
        /// and enumerating it directly would throw on the change.
        /// </summary>
        public RelayCommand AddAll => addAll ?? (addAll = new RelayCommand(o => { foreach (string c in AvailableColumns.ToList()) Move(c, AvailableColumns, SelectedColumns); }));
        public RelayCommand Remove => remove ?? (remove = new RelayCommand(o => Move(SelectedSelectedColumn, SelectedColumns, AvailableColumns)));
        public RelayCommand RemoveAll => removeAll ?? (removeAll = new RelayCommand(o => { foreach (string c in SelectedColumns.ToList()) Move(c, SelectedColumns, AvailableColumns); }));
        public RelayCommand Save => save ?? (save = new RelayCommand(o => SaveSettings()));
        /// <summary>
        /// Reloading before closing puts the lists and options back to what the settings file
        /// holds.
        /// </summary>
        public RelayCommand Cancel => cancel ?? (cancel = new RelayCommand(o => { Load(); CloseWindow(); }));

        public CustomFileSaveSettingVM()
        {
            Load();
        }

        private void Load()
        {
            string stored = MainWindowVM.parser.GetSetting(FileSection, "Columns");
            // Stored names that are not trade fields are dropped, and the rest keep their stored
            // order. For example, "Rate,Foo,ScripCode" selects Rate then ScripCode and leaves the
            // other 17 fields available. A null or empty setting selects all 19.
            string[] chosen = string.IsNullOrEmpty(stored) ? tradeFields : stored.Split(',').Where(tradeFields.Contains).ToArray();
            // Both lists are cleared first, so a reload from Cancel does not add the names twice.
            SelectedColumns.Clear();
            AvailableColumns.Clear();
            foreach (string column in chosen)
                SelectedColumns.Add(column);
            foreach (string column in tradeFields.Where(c => !chosen.Contains(c)))
                AvailableColumns.Add(column);
            // A missing setting gives TXT.
            FileFormat = MainWindowVM.parser.GetSetting(FileSection, "Format") ?? "TXT";
            // The flag is on only when the stored text is exactly "True".
            IsBackOfficeClient = MainWindowVM.parser.GetSetting(FileSection, "BackOfficeClient") == bool.TrueString;
        }

        private static void Move(string column, ObservableCollection<string> from, ObservableCollection<string> to)
        {
            // A null selection, or a name already moved, leaves both lists unchanged.
            if (column == null || !from.Contains(column))
                return;
            from.Remove(column);
            to.Add(column);
        }

        private void SaveSettings()
        {
            // An empty list is refused, and the window stays open with nothing written.
            if (SelectedColumns.Count == 0)
            {
                MessageBox.Show("Select at least one column.", "Custom File Save Setting", MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }
            // The comma-joined order is the order Load restores.
            MainWindowVM.parser.AddSetting(FileSection, "Columns", string.Join(",", SelectedColumns));
            MainWindowVM.parser.AddSetting(FileSection, "Format", FileFormat);
            MainWindowVM.parser.AddSetting(FileSection, "BackOfficeClient", IsBackOfficeClient.ToString());
            MainWindowVM.parser.SaveSettings();
            CloseWindow();
        }

        private static void CloseWindow()
        {
            // Closes the first open settings window of this kind, or does nothing if none is open.
            Application.Current.Windows.OfType<CustomFileSaveSetting>().FirstOrDefault()?.Close();
        }
    }
}
