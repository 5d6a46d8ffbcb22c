/*
 * Holds one row of a high/low alert for a scrip: ID, alert type, last traded price and quantity,
 * group, percent change, day volume, code, and colour strings for several cells. Each setter
 * stores its value and then raises PropertyChanged with the property name from nameof. A static
 * event with a null sender carries notifications that are not tied to one instance. No colour has
 * a starting value; each is null until assigned.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.Alerts
{
   public class AlertCatcherModelHighLow : INotifyPropertyChanged
    {
        private string _scripId;
        private string _type;
        private string _typeColor_HighLow;
        private string _lTP;
        /// <summary>
        /// The field's name differs from the property that exposes it, LTPColor_HighLow. The
        /// notification uses the property name, which is the name a binding matches.
        /// </summary>
        private string _lTP_Colour;
        private string _color_MyhighLow;
        private string _group;
        private string _perChange;
        private long _lTQ;
        private string _dayVolume;
        private long _sCode;
        private string _scripcodeColour_HighLow;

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

        /// <summary>
        /// The empty starting handler keeps the event non-null, so NotifyStaticPropertyChanged
        /// invokes it without a null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = (sender, e) => { };
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        public string ScripId
        {
            get { return _scripId; }
            set { _scripId = value;
                OnPropertyChanged(nameof(this.ScripId));
            }
        }
        
        public string Type
        {
            get { return _type; }
            set { _type = value;
                OnPropertyChanged(nameof(this.Type));
            }
        }

        public string TypeColor_HighLow
        {
            get { return _typeColor_HighLow; }
            set { _typeColor_HighLow = value;
                OnPropertyChanged(nameof(this.TypeColor_HighLow));
            }
        }
        
        public string LTP
        {
            get { return _lTP; }
            set { _lTP = value;
                OnPropertyChanged(nameof(this.LTP));
            }
        }
        
        public string LTPColor_HighLow
        {
            get { return _lTP_Colour; }
            set { _lTP_Colour = value;
                OnPropertyChanged(nameof(this.LTPColor_HighLow));
            }
        }
        
        public string Color_MyhighLow
        {
            get { return _color_MyhighLow; }
            set { _color_MyhighLow = value;
                OnPropertyChanged(nameof(this.Color_MyhighLow));
            }
        }
        
        public string Group
        {
            get { return _group; }
            set { _group = value;
                OnPropertyChanged(nameof(this.Group));
            }
        }
        
        public string PerChange
        {
            get { return _perChange; }
            set { _perChange = value;
                OnPropertyChanged(nameof(this.PerChange));
            }
        }
        
        /// <summary>
        /// LTQ and SCode are stored as long, while LTP and PerChange are kept as ready-made text.
        /// Nothing here converts between them.
        /// </summary>
        public long LTQ
        {
            get { return _lTQ; }
            set { _lTQ = value;
                OnPropertyChanged(nameof(this.LTQ));
            }
        }
        
        public string DayVolume
        {
            get { return _dayVolume; }
            set { _dayVolume = value;
                OnPropertyChanged(nameof(this.DayVolume));
            }
        }
     
        public long SCode
        {
            get { return _sCode; }
            set
            {
                _sCode = value;
                OnPropertyChanged(nameof(this.SCode));
            }
        }
        
        public string ScripcodeColour_HighLow
        {
            get { return _scripcodeColour_HighLow; }
            set { _scripcodeColour_HighLow = value;
                OnPropertyChanged(nameof(this.ScripcodeColour_HighLow));
            }
        }
    }
}
