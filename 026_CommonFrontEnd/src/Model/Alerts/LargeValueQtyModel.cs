/*
 * Holds one group's settings for large value and quantity alerts: three flags, a selection flag,
 * the group name, value and quantity numbers, an alert type and a market watch name. Most setters
 * raise PropertyChanged through nameof after storing. DisableAlerts, SoundAlert and MarketWatch
 * only store, so a view bound to them does not learn of changes made in code.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model.Alerts
{
    public class LargeValueQtyModel : INotifyPropertyChanged
    {
        private bool _disableAlerts;
        private bool _soundalert;
        private bool _bothAlert;
        private bool _isSelectedGroup;
        private string _groupForLargeValueAndQty;
        /// <summary>
        /// Held as long with no range or sign check, so zero or negative values are stored as
        /// given.
        /// </summary>
        private long _valuesForGroup;
        private long _qtyForGroup;
        private string _alertTypeForLargeValQty;
        private string _marketwatch;
        /// <summary>
        /// Plain storage with no change event, unlike BothAlert and the other notifying properties.
        /// </summary>
        public bool DisableAlerts
        {
            get { return _disableAlerts; }
            set
            {
                _disableAlerts = value;
            }
        }

        public bool SoundAlert
        {
            get { return _soundalert; }
            set
            {
                _soundalert = value;
            }
        }
        public bool BothAlert
        {
            get { return _bothAlert; }
            set { _bothAlert = value;
                OnPropertyChanged(nameof(BothAlert));
                
            }
        }

        public bool IsSelectedGroup
        {
            get { return _isSelectedGroup; }
            set
            {
                _isSelectedGroup = value;
                OnPropertyChanged(nameof(this.IsSelectedGroup));
            }
        }

        public string GroupForLargeValueAndQty
        {
            get { return _groupForLargeValueAndQty; }
            set
            {
                _groupForLargeValueAndQty = value;
                OnPropertyChanged(nameof(this.GroupForLargeValueAndQty));
            }
        }

        public long ValuesForGroup
        {
            get { return _valuesForGroup; }
            set
            {
                _valuesForGroup = value;
                OnPropertyChanged(nameof(this.ValuesForGroup));
            }
        }

        public long QtyForGroup
        {
            get { return _qtyForGroup; }
            set
            {
                _qtyForGroup = value;
                OnPropertyChanged(nameof(this.QtyForGroup));
            }
        }

        public string AlertTypeForLargeValQty
        {
            get { return _alertTypeForLargeValQty; }
            set
            {
                _alertTypeForLargeValQty = value;
                OnPropertyChanged(nameof(this.AlertTypeForLargeValQty));
            }
        }
        public string MarketWatch
        {
            get { return _marketwatch; }
            set
            {
                _marketwatch = value;
 
            }
        }
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises the event only when a handler is attached; the sender is this instance.
        /// </summary>
        void OnPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
