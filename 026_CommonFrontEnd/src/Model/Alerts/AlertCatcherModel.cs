/*
 * Carries one row of an alert feed for a scrip as bindable values: ID, last traded price, percent
 * changes, time, group, value and quantity differences, buy/sell side, day volume and several
 * colour strings for display. Each property setter stores its value and then raises
 * PropertyChanged with that property's own name from nameof, so a bound view refreshes field by
 * field. Three raw numbers are public fields that raise no notification. Their text copies, such
 * as DiffValueStr, are set separately by the caller. A static event carries changes that are not
 * tied to one instance.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.Alerts
{
   public class AlertCatcherModel : INotifyPropertyChanged
    {
        private string _scripId;
        private string _diffValueStr;
        private string _Ltp;
        private string _PerChg;
        private string _time;
        private string _group;
        private long _diffQuantity;
        private string _diffQuantityStr;
        private string _buySell;
        private string _PerTimeBandChg;
        private string _dayVolume;
        private string _dayVolumeColor;
        /// <summary>
        /// Set on each construction from the first entry of CommonHelper.LstMarketWatchColors, so
        /// that list must already hold at least one entry when an instance is created.
        /// </summary>
        private string _scripIdColor_ValQty = CommonHelper.LstMarketWatchColors[0].BuyBidBackColor;
        private string _scripIdColor_ValQty_TimeBandCh;
        private string _valQty_ValueBkColor;
        private string _valQty_QuantityBkColor;
        private string _type;
        private long _sCode;
        /// <summary>
        /// Raw numbers held as public fields, so assigning them raises no event. Nothing here turns
        /// them into DiffValueStr or DiffQuantityStr, so the caller must keep the number and its
        /// text in step. Value and DiffValue are unsigned and cannot hold a negative, while
        /// Quantity is a signed long.
        /// </summary>
        public ulong Value;
        public ulong DiffValue;
        public long Quantity;

        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged only when a handler is attached; with none attached the call does
        /// nothing. The sender is this instance.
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
        /// Begins with an empty handler, so the event is not null before anyone subscribes and
        /// NotifyStaticPropertyChanged can invoke it without a check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = (sender, e) => { };
        /// <summary>
        /// Raises the static event with a null sender because there is no instance, so listeners
        /// can tell changes apart only by the property name passed in.
        /// </summary>
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        public string ScripId
        {
            get { return _scripId; }
            set
            {
                _scripId = value;
                OnPropertyChanged(nameof(this.ScripId));
            }
        }
       

        public string DiffValueStr
        {
            get { return _diffValueStr; }
            set { _diffValueStr = value;
                OnPropertyChanged(nameof(this.DiffValueStr)); }
        }

        public string Ltp
        {
            get { return _Ltp; }
            set { _Ltp = value;
                OnPropertyChanged(nameof(this.Ltp));
            }
        }
        public string PerChg
        {
            get { return _PerChg; }
            set { _PerChg = value;
                OnPropertyChanged(nameof(this.PerChg));
            }
        }


        public string Time
        {
            get { return _time; }
            set { _time = value;
                OnPropertyChanged(nameof(this.Time));
            }
        }
        public string Group
        {
            get { return _group; }
            set { _group = value;
                OnPropertyChanged(nameof(this.Group));
            }
        }

        /// <summary>
        /// DiffQuantity holds the number and DiffQuantityStr holds the text. Each setter notifies
        /// only for itself, so setting one leaves the other unchanged.
        /// </summary>
        public long DiffQuantity
        {
            get { return _diffQuantity; }
            set { _diffQuantity = value;
                OnPropertyChanged(nameof(this.DiffQuantity));
            }
        }

        public string DiffQuantityStr
        {
            get { return _diffQuantityStr; }
            set { _diffQuantityStr = value; 
                OnPropertyChanged(nameof(this.DiffQuantityStr));
            }
        }
        public string BuySell
        {
            get { return _buySell; }
            set { _buySell = value;
                OnPropertyChanged(nameof(this.BuySell));
            }
        }

        public string PerTimeBandChg
        {
            get { return _PerTimeBandChg; }
            set { _PerTimeBandChg = value;
                OnPropertyChanged(nameof(this.PerTimeBandChg));
            }
        }
        public string DayVolume
        {
            get { return _dayVolume; }
            set { _dayVolume = value;
                OnPropertyChanged(nameof(this.DayVolume));
            }
        }

        public string DayVolumeColor
        {
            get { return _dayVolumeColor; }
            set
            {
                _dayVolumeColor = value;
                OnPropertyChanged(nameof(this.DayVolumeColor));
                
            }
        }

        /// <summary>
        /// Starts with the colour from the field initialiser, while every other colour property
        /// stays null until it is set.
        /// </summary>
        public string ScripIdColor_ValQty
        {
            get { return _scripIdColor_ValQty; }
            set { _scripIdColor_ValQty = value;
                OnPropertyChanged(nameof(this.ScripIdColor_ValQty));
            }
        }
        public string ScripIdColor_ValQty_TimeBandCh
        {
            get { return _scripIdColor_ValQty_TimeBandCh; }
            set { _scripIdColor_ValQty_TimeBandCh = value;
                OnPropertyChanged(nameof(this.ScripIdColor_ValQty_TimeBandCh));
                
            }
        }

        public string ValQty_ValueBkColor
        {
            get { return _valQty_ValueBkColor; }
            set { _valQty_ValueBkColor = value;
                OnPropertyChanged(nameof(this.ValQty_ValueBkColor));
            }
        }

        public string ValQty_QuantityBkColor
        {
            get { return _valQty_QuantityBkColor; }
            set { _valQty_QuantityBkColor = value;
                OnPropertyChanged(nameof(this.ValQty_QuantityBkColor));
            }
        }

        public string Type
        {
            get { return _type; }
            set { _type = value;
                OnPropertyChanged(nameof(this.Type));
            }
        }
        public long SCode
        {
            get { return _sCode; }
            set
            {
                _sCode = value; OnPropertyChanged(nameof(this.SCode));
            }
        }
    }
}
