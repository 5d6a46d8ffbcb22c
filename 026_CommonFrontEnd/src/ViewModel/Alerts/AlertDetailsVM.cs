/*
 * Backs the alert details window: one shared instance holds the title, while a static collection
 * collects copies of selected alert rows. Callers add rows through FillDataToGridFromAlertValQTY
 * and then call UpdateADTitle, which reads the collection's count, so adding first keeps the
 * title's number current.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Alerts;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Alerts
{
    public class AlertDetailsVM : BaseViewModel
    {
        private static AlertDetailsVM _instance;
        public static AlertDetailsVM GetInstance
        {
            get
            {
                // Created on first read; later reads return the same object.
                if (_instance == null)
                {
                    _instance = new AlertDetailsVM();
                }
                return _instance;
            }
        }

        /// <summary>
        /// Static, so every instance shares one list; nothing here removes rows.
        /// </summary>
        static ObservableCollection<AlertCatcherModel> _AlertDetailsCollection = new ObservableCollection<AlertCatcherModel>();

        public static ObservableCollection<AlertCatcherModel> AlertDetailsCollection
        {
            get => _AlertDetailsCollection; set
            {
                _AlertDetailsCollection = value;
                // Static notification lets bindings pick up a replaced collection.
                NotifyStaticPropertyChanged(nameof(AlertDetailsCollection));
            }
         }


        private string _Title;

        public string TitleAlertDetails
        {
            get => _Title; set
            {
                _Title = value;
                NotifyPropertyChanged(nameof(TitleAlertDetails));
            }
        }

        public void EscapeUsingUserControl(object e)
        {

            var VarietyWindow = Application.Current.Windows
                                   .OfType<View.Alerts.AlertDetails>()
                                   .FirstOrDefault();

            // If no AlertDetails window is open, nothing is closed.
            VarietyWindow?.Close();
        }

        //added method to populate alert details for alerts screen
        public void FillDataToGridFromAlertValQTY(AlertCatcherModel SelectedItemValQty)
        {
            // Copies only these fields into a new object, so later edits to the selected item do
            // not change the row in the grid.
            AlertCatcherModel alertDetails = new AlertCatcherModel { Time = SelectedItemValQty.Time, Ltp = SelectedItemValQty.Ltp, PerChg = SelectedItemValQty.PerChg, DiffValueStr = SelectedItemValQty.DiffValueStr, DiffQuantityStr = SelectedItemValQty.DiffQuantityStr, Group = SelectedItemValQty.Group, BuySell= SelectedItemValQty.BuySell };          
            AlertDetailsCollection.Add(alertDetails);   

        }

        public static void UpdateADTitle( string ScripId)
        {
            // With ScripId "ABC" and three rows, the title is the Alert header followed by " - ABC
            // #3".
            GetInstance.TitleAlertDetails = ColumnHeaders.Alert + " - " + ScripId + "   #" + AlertDetailsCollection.Count().ToString() ;
        }

        RelayCommand _CloseWindowsOnEscape;

        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // Built on first read and then reused.
                return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => EscapeUsingUserControl(e)));
            }
        }
    }
}
