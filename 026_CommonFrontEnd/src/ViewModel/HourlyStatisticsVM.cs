using System;
using System.Collections.ObjectModel;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The hourly statistics window: its rows (price and trade figures per period) and the period
    /// chosen, which the settings file keeps ([HourlyStatistics] TimevalueChecked) and the main
    /// window saves when it closes.
    /// </summary>
    public class HourlyStatisticsVM : BaseViewModel
    {
        private const int DefaultTimevalue = 60;

        /// <summary>The period of a row, in minutes.</summary>
        public static int Timevalue = ReadTimevalue();

        public ObservableCollection<HourlyStatisticsModel> StatisticsCollection { get; } = new ObservableCollection<HourlyStatisticsModel>();

        public int Period
        {
            get { return Timevalue; }
            set { Timevalue = value > 0 ? value : DefaultTimevalue; NotifyPropertyChanged(); }
        }

        private static int ReadTimevalue()
        {
            int value;
            return int.TryParse(MainWindowVM.parser.GetSetting(Constants.HourlyStatistics, Constants.TimevalueChecked), out value) && value > 0 ? value : DefaultTimevalue;
        }
    }
}
