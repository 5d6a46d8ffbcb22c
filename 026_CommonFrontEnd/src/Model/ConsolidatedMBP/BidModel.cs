/*
 * Holds the exchange, order count, quantity and price of one bid entry. Changes to the last three
 * are signalled through PropertyChanged, using names from Global.MBPConstants. The four exchange
 * colour properties are static and report changes through StaticPropertyChanged with a null
 * sender. Setters raise their event on every assignment, including one that leaves the value
 * unchanged.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.ConsolidatedMBP
{
    public class BidModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Sends PropertyChanged with this instance as sender, and does nothing while no handler is
        /// attached.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            if (PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }

        #region Properties
        private string _BidExchange;
        /// <summary>
        /// Assigning the exchange does not raise PropertyChanged; only the order, quantity and
        /// price setters notify.
        /// </summary>
        public string BidExchange { get { return _BidExchange; } set { _BidExchange = value; } }

        /// <summary>
        /// Order count and quantity are nullable and start null, which lets an unset value differ
        /// from zero.
        /// </summary>
        private long? _BidOrd = null;
        public long? BidOrd
        {
            get { return _BidOrd; }
            set
            {
                _BidOrd = value;
                NotifyPropertyChanged(Global.MBPConstants.BID_ORDERS);
            }
        }

        private long? _BidQty = null;

        public long? BidQty
        {
            get { return _BidQty; }
            set
            {
                _BidQty = value;
                NotifyPropertyChanged(Global.MBPConstants.BID_QTY);
            }
        }

        /// <summary>
        /// Price is held as a string and stored exactly as assigned, without parsing.
        /// </summary>
        private string _BidPrice = null;

        public string BidPrice
        {
            get { return _BidPrice; }
            set
            {
                _BidPrice = value;
                NotifyPropertyChanged(Global.MBPConstants.BID_PRICE);
            }
        }

        #endregion

        #region Static Event

        /// <summary>
        /// The initial empty delegate cannot be removed from outside, so the event always has an
        /// entry and raising it needs no null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        private static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        #region Static Properties

        /// <summary>
        /// These statics are separate from AskModel's fields of the same names, and each class
        /// holds and announces its own colours.
        /// </summary>
        private static string _ZALVITROBackColor;

        public static string ZALVITROBackColor
        {
            get { return _ZALVITROBackColor; }
            set
            {
                _ZALVITROBackColor = value;
                NotifyStaticPropertyChanged(Global.MBPConstants.ZALVITRO_BACKCOLOR);
            }
        }
        private static string _NSEBackColor;

        public static string NSEBackColor
        {
            get { return _NSEBackColor; }
            set
            {
                _NSEBackColor = value;
                NotifyStaticPropertyChanged(Global.MBPConstants.NSE_BACKCOLOR);
            }
        }

        private static string _ZALVITROForeColor;

        public static string ZALVITROForeColor
        {
            get { return _ZALVITROForeColor; }
            set
            {
                _ZALVITROForeColor = value;
                NotifyStaticPropertyChanged(Global.MBPConstants.ZALVITRO_FORECOLOR);
            }
        }

        private static string _NSEForeColor;

        public static string NSEForeColor
        {
            get { return _NSEForeColor; }
            set
            {
                _NSEForeColor = value;
                NotifyStaticPropertyChanged(Global.MBPConstants.NSE_FORECOLOR);
            }
        }

        #endregion

        #endregion
    }
}
