/*
 * Holds the exchange, order count, quantity and price of one ask entry. Setting the order count,
 * quantity or price raises PropertyChanged with a name taken from Global.MBPConstants. The
 * exchange colours are static, so one value serves every AskModel, and their changes go out
 * through a separate static event with a null sender. Every assignment raises its event, even when
 * the value is unchanged.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.ConsolidatedMBP
{
    public class AskModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged, with this object as sender, only when a handler is subscribed.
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
        private string askExchange;
        /// <summary>
        /// Unlike the three properties below, setting the exchange raises no PropertyChanged.
        /// </summary>
        public string AskExchange { get { return askExchange; } set { askExchange = value; } }

        /// <summary>
        /// Null until first set, so a missing count is distinct from zero.
        /// </summary>
        private long? _AskOrd = null;

        public long? AskOrd
        {
            get { return _AskOrd; }
            set
            {
                _AskOrd = value;
                NotifyPropertyChanged(Global.MBPConstants.ASK_ORDERS);
            }
        }

        private long? _AskQty = null;

        public long? AskQty
        {
            get { return _AskQty; }
            set
            {
                _AskQty = value;
                NotifyPropertyChanged(Global.MBPConstants.ASK_QTY);
            }
        }

        /// <summary>
        /// Price is kept as a string and stored as given, not parsed or rounded here.
        /// </summary>
        private string _AskPrice = null;

        public string AskPrice
        {
            get { return _AskPrice; }
            set
            {
                _AskPrice = value;
                NotifyPropertyChanged(Global.MBPConstants.ASK_PRICE);
            }
        }

        #endregion

        #region Static Event

        /// <summary>
        /// Starts with an empty delegate that outside code cannot remove, so the invocation list is
        /// never empty and NotifyStaticPropertyChanged can call it without a null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        private static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        #region Static Properties

        /// <summary>
        /// These static colour fields belong to AskModel alone; BidModel keeps its own copies, so
        /// setting one class's colour leaves the other's unchanged.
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
