using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.CorporateAction;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;

namespace CommonFrontEnd.ViewModel.CorporateAction
{
    /// <summary>
    /// The corporate action window: the corporate actions of the masters (book closure or record
    /// date, ex-date and no-delivery period of each scrip), the one selected, and its details.
    /// </summary>
    public class CorporateActionVM : BaseViewModel
    {
        /// <summary>The screen name its column profiles are saved under.</summary>
        public const string ScreenName = "CorporateAction";

        private static CorporateActionVM _getInstance;

        /// <summary>The one view model of the corporate action window.</summary>
        public static CorporateActionVM GetInstance
        {
            get { return _getInstance ?? (_getInstance = new CorporateActionVM()); }
        }

        private CorporateActionModel _selectedCorporateAction;
        private RelayCommand _refresh;
        private RelayCommand _details;

        public ObservableCollection<CorporateActionModel> CorporateActionCollection { get; } = new ObservableCollection<CorporateActionModel>();

        public CorporateActionModel SelectedCorporateAction
        {
            get { return _selectedCorporateAction; }
            set { _selectedCorporateAction = value; NotifyPropertyChanged(); }
        }

        public RelayCommand Refresh
        {
            get { return _refresh ?? (_refresh = new RelayCommand(a => LoadCorporateActions())); }
        }

        public RelayCommand Details
        {
            get { return _details ?? (_details = new RelayCommand(a => OpenDetails())); }
        }

        private CorporateActionVM()
        {
            LoadCorporateActions();
        }

        /// <summary>The corporate actions the masters hold, by scrip.</summary>
        public void LoadCorporateActions()
        {
            CorporateActionCollection.Clear();
            if (MasterSharedMemory.objCorpActZALVITRO == null)
                return;
            foreach (CorporateActionModel action in MasterSharedMemory.objCorpActZALVITRO.Values.OrderBy(a => a.scripCode))
                CorporateActionCollection.Add(action);
        }

        /// <summary>
        /// Shows the grid's columns that the screen's default column profile names (all of them
        /// when it has none).
        /// </summary>
        public void SetColumnProfiling()
        {
            try
            {
                View.CorporateAction.CorporateAction window = Application.Current.Windows.OfType<View.CorporateAction.CorporateAction>().FirstOrDefault();
                if (window == null)
                    return;
                string profile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(ScreenName);
                if (string.IsNullOrEmpty(profile))
                {
                    foreach (var column in window.dgCorporateAction.Columns)
                        column.Visibility = Visibility.Visible;
                    return;
                }
                ColumnProfilingVM.FetchColumnsFromMemory(profile, ScreenName);
                var shown = ColumnProfilingVM.FetchedColumnsFromMemory.Select(c => c.ColumnName).ToList();
                foreach (var column in window.dgCorporateAction.Columns)
                    column.Visibility = shown.Contains(Convert.ToString(column.Header)) ? Visibility.Visible : Visibility.Collapsed;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }

        /// <summary>Opens the details window on the selected scrip's corporate actions.</summary>
        private void OpenDetails()
        {
            if (SelectedCorporateAction == null)
                return;
            View.CorporateAction.DetailedCorporateAction window = Application.Current.Windows.OfType<View.CorporateAction.DetailedCorporateAction>().FirstOrDefault()
                ?? new View.CorporateAction.DetailedCorporateAction();
            ((DetailedCorporateActionVM)window.DataContext).Load(SelectedCorporateAction.scripCode);
            window.Owner = Application.Current.MainWindow;
            CommonFunctions.GetWindowsLocation(window);
            window.Show();
            window.Activate();
            CommonFunctions.AddInWindowsDict(window);
        }
    }

    /// <summary>
    /// The corporate action details window: every corporate action of one scrip.
    /// </summary>
    public class DetailedCorporateActionVM : BaseViewModel
    {
        public ObservableCollection<CorporateActionModel> DetailsCollection { get; } = new ObservableCollection<CorporateActionModel>();

        public void Load(long scripCode)
        {
            DetailsCollection.Clear();
            if (MasterSharedMemory.objCorpActZALVITRO == null)
                return;
            foreach (CorporateActionModel action in MasterSharedMemory.objCorpActZALVITRO.Values.Where(a => a.scripCode == scripCode))
                DetailsCollection.Add(action);
        }
    }
}
