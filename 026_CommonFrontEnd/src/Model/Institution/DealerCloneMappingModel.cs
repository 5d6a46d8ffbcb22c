/*
 * A dealer row in a clone-mapping selection list that implements INotifyPropertyChanged itself
 * instead of inheriting a base view model. Only the checkbox state, DealerIsChecked, raises an
 * instance change event. Identity and name properties stay silent. A separate static event lets
 * callers announce changes with no instance behind them.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.Institution
{
    public class DealerCloneMappingModel: INotifyPropertyChanged
    {
        private int _identifier;
        private string _dealerName;
        private int _dealerTraderId;
        private string _dealerNameId;
        private bool _dealerIsChecked;

        /// <summary>
        /// Identifier, DealerName, DealerTraderId and DealerNameId have no notification, so they
        /// should be set before the row is bound.
        /// </summary>
        public int Identifier
        {
            get => _identifier;
            set => _identifier = value;
        }

        public string DealerName
        {
            get => _dealerName;
            set => _dealerName = value;
        }

        public int DealerTraderId
        {
            get => _dealerTraderId;
            set => _dealerTraderId = value;
        }

        public string DealerNameId
        {
            get => _dealerNameId;
            set => _dealerNameId = value;
        }

        public bool DealerIsChecked
        {
            get { return _dealerIsChecked; }
            set { 

                _dealerIsChecked = value;
                // This is the only property that calls OnPropertyChanged, so ticking a row is the
                // one change a bound list sees.
                OnPropertyChanged(b.wn.싩슬()); 
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        void OnPropertyChanged(string propertyName = "")
        {
            // The handler is copied to a local first so the null check and the raise see the same
            // subscriber list.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Starting the event with an empty delegate means its invocation list is never null.
        /// NotifyStaticPropertyChanged can raise it with no check, even with no subscribers.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            // The sender is null because the event belongs to the type, not to a row.
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
    }
}
