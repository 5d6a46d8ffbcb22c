/*
 * Carries one reference-rate row: an asset code and id, the price both as a long and as a string,
 * and a date kept as a string. Every setter stores its value and raises PropertyChanged with that
 * property's name, and no property is derived from another.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    public class RBIReferanceRateModel : INotifyPropertyChanged
    {
        int _AssetCode;
        public int AssetCode
        {
            get
            {
                return _AssetCode;
            }

            set
            {
                _AssetCode = value;
                OnPropertyChanged(nameof(AssetCode));
            }
        }


        string _AssetId;
        public string AssetId
        {
            get
            {
                return _AssetId;
            }

            set
            {
                _AssetId = value;
                OnPropertyChanged(nameof(AssetId));
            }
        }

        /// <summary>
        /// Price_l and Price are separate fields; setting one leaves the other unchanged, so
        /// whoever fills the model has to set both to keep them in step.
        /// </summary>
        long _Price_l;
        public long Price_l
        {
            get
            {
                return _Price_l;
            }

            set
            {
                _Price_l = value;
                OnPropertyChanged(nameof(Price_l));
            }
        }

        string _Price;
        public string Price
        {
            get
            {
                return _Price;
            }

            set
            {
                _Price = value;
                OnPropertyChanged(nameof(Price));
            }
        }

        /// <summary>
        /// Kept as text, so no parsing or validation happens here and any format passed in is
        /// stored as given.
        /// </summary>
        string _Date;
        public string Date
        {
            get
            {
                return _Date;
            }

            set
            {
                _Date = value;
                OnPropertyChanged(nameof(Date));
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        void OnPropertyChanged(string propertyName = "")
        {
            // Skips the call when nobody has subscribed, because invoking the null event field
            // would throw NullReferenceException.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
