/*
 * Holds one row of hourly statistics: a time period, its open, high, low and close prices, then
 * quantity, two value fields, average rate and trade count. Every field is stored as a string, so
 * this class does no parsing or formatting. Each setter raises PropertyChanged after storing its
 * value.
 */
using System.ComponentModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    public class HourlyStatisticsModel : INotifyPropertyChanged
    {
        #region Price
        private string _timeperiod;
        public string timeperiod { get => _timeperiod; set { _timeperiod = value; NotifyPropertyChanged(식슭()); } }

        private string _open;
        public string open { get => _open; set { _open = value; NotifyPropertyChanged(식슱()); } }

        private string _high;
        public string high { get => _high; set { _high = value; NotifyPropertyChanged(식시()); } }

        private string _low;
        public string low { get => _low; set { _low = value; NotifyPropertyChanged(식슪()); } }

        private string _close;
        public string close { get => _close; set { _close = value; NotifyPropertyChanged(식쌄()); } }
        #endregion

        #region Trade
        private string _Qty;
        public string Qty { get => _Qty; set { _Qty = value; NotifyPropertyChanged(쌢싅()); } }

        private string _value;
        /// <summary>
        /// Inside this setter the keyword value means the incoming argument, not the property of
        /// the same name, so this line copies the new value into the field.
        /// </summary>
        public string value { get => _value; set { _value = value; NotifyPropertyChanged(식싴()); } }

        private string _value1;
        public string value1 { get => _value1; set { _value1 = value; NotifyPropertyChanged(식싦()); } }

        private string _avgrate;
        public string avgrate { get => _avgrate; set { _avgrate = value; NotifyPropertyChanged(식싃()); } }

        private string _trades;
        public string trades { get => _trades; set { _trades = value; NotifyPropertyChanged(식싯()); } }
        #endregion

        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// The method is public, so callers can also raise a refresh for any name themselves.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));

    }
}
