/*
 * Holds one scrip's price alert: its ID, lower and upper percentages as doubles with their text
 * forms, lower and upper prices as text, and the trigger state and time. Property setters store
 * the value and then raise PropertyChanged through nameof. The numeric code and prices are public
 * fields that raise nothing. Numbers and their text copies are not linked here, so a caller that
 * changes one must set the other itself.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model.Alerts
{
    public class ScripAlertModel : INotifyPropertyChanged
    {
        private string _scripId;
        private double _lowerPercentage;
        private double _upperPercentage;
        private string _lowerPriceString;
        private string _upperPriceString;

        private string _lowerPercentageString;
        /// <summary>
        /// A third text form, kept apart from LowerPercentageString. The class derives neither
        /// string from LowerPercentage.
        /// </summary>
        private string _lowerPercentageNegString;

        private string _upperPercentageString;

        private string _trgState;
        private string _trgTime;

        /// <summary>
        /// Public fields hold the scrip code, the prices as long and the PriceSelected flag. Writes
        /// to them raise no event and are not copied into LowerPriceString or UpperPriceString.
        /// </summary>
        public long ScripCode;
        public long LastTradePrice;
        public long ClosePrice;
        public long LowerPrice;
        public long UpperPrice;
        public bool PriceSelected;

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

        public string ScripId
        {
            get { return _scripId; }
            set { _scripId = value; OnPropertyChanged(nameof(ScripId)); }
        }

        public double LowerPercentage
        {
            get { return _lowerPercentage; }
            set { _lowerPercentage = value; OnPropertyChanged(nameof(LowerPercentage)); }
        }

        public double UpperPercentage
        {
            get { return _upperPercentage; }
            set { _upperPercentage = value; OnPropertyChanged(nameof(UpperPercentage)); }
        }

        public string LowerPriceString
        {
            get { return _lowerPriceString; }
            set { _lowerPriceString = value; OnPropertyChanged(nameof(LowerPriceString)); }
        }

        public string UpperPriceString
        {
            get { return _upperPriceString; }
            set { _upperPriceString = value; OnPropertyChanged(nameof(UpperPriceString)); }
        }

        public string LowerPercentageString
        {
            get { return _lowerPercentageString; }
            set { _lowerPercentageString = value; OnPropertyChanged(nameof(LowerPercentageString)); }
        }
        public string LowerPercentageNegString
        {
            get { return _lowerPercentageNegString; }
            set { _lowerPercentageNegString = value; OnPropertyChanged(nameof(LowerPercentageNegString)); }
        }

        public string UpperPercentageString
        {
            get { return _upperPercentageString; }
            set { _upperPercentageString = value; OnPropertyChanged(nameof(UpperPercentageString)); }
        }

        public string TrgState
        {
            get { return _trgState; }
            set { _trgState = value; OnPropertyChanged(nameof(TrgState)); }
        }

        public string TrgTime
        {
            get { return _trgTime; }
            set { _trgTime = value; OnPropertyChanged(nameof(TrgTime)); }
        }
    }
}
