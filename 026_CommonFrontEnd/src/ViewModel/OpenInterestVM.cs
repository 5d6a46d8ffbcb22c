using System;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The open interest window: one row per contract of the open interest broadcast memory
    /// (quantity, its change, value and the day's traded value), refreshed by its button.
    /// </summary>
    public class OpenInterestVM : BaseViewModel
    {
        private static OpenInterestVM _getInstance;

        /// <summary>The one view model of the open interest window.</summary>
        public static OpenInterestVM GetInstance
        {
            get { return _getInstance ?? (_getInstance = new OpenInterestVM()); }
        }

        /// <summary>The rows; the main window makes a new collection when the broadcast starts.</summary>
        public static ObservableCollection<OpenInterestModel> ObjOpenInterstCollection = new ObservableCollection<OpenInterestModel>();

        /// <summary>The rows, for the window's grid.</summary>
        public ObservableCollection<OpenInterestModel> OpenInterestCollection
        {
            get { return ObjOpenInterstCollection; }
        }

        private RelayCommand _refresh;
        public RelayCommand Refresh
        {
            get { return _refresh ?? (_refresh = new RelayCommand(a => RefreshOpenInterest())); }
        }

        private OpenInterestVM()
        {
            RefreshOpenInterest();
        }

        /// <summary>
        /// Brings the rows in line with the open interest memory: a contract already shown gets
        /// its new figures, a new one is added with its id and name from the scrip master.
        /// </summary>
        public void RefreshOpenInterest()
        {
            try
            {
                NotifyPropertyChanged(nameof(OpenInterestCollection));
                foreach (var oi in SubscribeList.OIMemory.SubscribeOIMemoryDict.ToArray())
                {
                    OpenInterestModel row = ObjOpenInterstCollection.FirstOrDefault(r => r.SeriesCode == oi.Key);
                    if (row == null)
                    {
                        row = new OpenInterestModel { SeriesCode = oi.Key, Segment = oi.Value.Segment };
                        ScripMasterAll scrip;
                        if (MasterSharedMemory.objScripMasterDictAll.TryGetValue(oi.Key, out scrip))
                        {
                            row.SeriesID = scrip.ScripId;
                            row.SeriesName = scrip.ScripName;
                        }
                        ObjOpenInterstCollection.Add(row);
                    }
                    row.OI = oi.Value.OpenInterestQuantity;
                    row.ChangeInOI = oi.Value.OpenInterestChange;
                    row.OIValue = oi.Value.OpenInterestValue;
                    row.DayTTV = oi.Value.TotalTradedValue;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }
}
