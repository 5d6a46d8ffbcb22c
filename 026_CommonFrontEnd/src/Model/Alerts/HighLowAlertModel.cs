/*
 * Keeps six string settings for a high/low alert view, none of them parsed or checked here. Each
 * setter stores the value and then raises PropertyChanged with the property name from nameof, so
 * each field refreshes only its own binding.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model.Alerts
{
    public class HighLowAlertModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Backs the Group property. The field and property names differ, and only the property
        /// name goes out in notifications.
        /// </summary>
        private string _groups;
        private string _HighLow;
        private string _HighLowPerChgCheckValue;
        private string _HighLowPerChg;
        private string _HighLow52Wk;
        private string _UpperLower;

        public string Group
        {
            get { return _groups; }
            set
            {
                _groups = value;
                OnPropertyChanged(nameof(this.Group));
            }
        }

        public string HighLow
        {
            get { return _HighLow; }
            set
            {
                _HighLow = value;
                OnPropertyChanged(nameof(this.HighLow));
            }
        }

        /// <summary>
        /// Stored apart from HighLowPerChg, so setting one neither changes nor notifies for the
        /// other.
        /// </summary>
        public string HighLowPerChgCheckValue
        {
            get { return _HighLowPerChgCheckValue; }
            set
            {
                _HighLowPerChgCheckValue = value;
                OnPropertyChanged(nameof(this.HighLowPerChgCheckValue));
            }
        }

        public string HighLowPerChg
        {
            get { return _HighLowPerChg; }
            set
            {
                _HighLowPerChg = value;
                OnPropertyChanged(nameof(this.HighLowPerChg));
            }
        }

        public string HighLow52Wk
        {
            get { return _HighLow52Wk; }
            set
            {
                _HighLow52Wk = value;
                OnPropertyChanged(nameof(this.HighLow52Wk));
            }
        }
        public string UpperLower
        {
            get { return _UpperLower; }
            set
            {
                _UpperLower = value;
                OnPropertyChanged(nameof(this.UpperLower));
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
