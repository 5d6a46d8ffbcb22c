/*
 * Holds a flat set of order and trade fields as a bindable object: identifiers, quantities, rates,
 * times, settlement numbers and status. Most setters store the value and then raise
 * PropertyChanged through NotifyPropertyChanged with the matching ObservableProperties entry;
 * ElaspedTime and ScripID only store. Subscription uses a lock-free compare-and-swap on the shared
 * _propertyChanged field. Several values exist in two forms, such as Rate as text and Rate1 as a
 * double, and none is derived from another here, so callers set each form they need.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.Trade
{
    /// <summary>
    /// Notification follows the field write on every assignment, whether or not the value changed.
    /// </summary>
    public class SaudasUMSModel : System.ComponentModel.INotifyPropertyChanged
    {
        private int _MemberID;
        private int _TraderId;
        private string _BSFlag;
        private string _OrdType;
        private int _Segment;
        /// <summary>
        /// PendingQty and Qty are independent fields. Nothing here keeps PendingQty tied to Qty or
        /// within its bounds.
        /// </summary>
        private long _PendingQty;
        private long _Qty;
        private string _ScripName;
        private long _ScripCode;
        private long _Reserved;
        /// <summary>
        /// Rate (text) and Rate1 (double) are stored separately; setting one leaves the other as it
        /// was.
        /// </summary>
        private string _Rate;
        private double _Rate1;
        private string _Client;
        /// <summary>
        /// These four time strings are stored as given; none is parsed from or built from another
        /// in this class.
        /// </summary>
        private string _Time;
        private string _TimeOnly;
        private string _OrderTimeStamp;
        private string _OrderTimeStamp1;
        private string _ScripGroup;
        /// <summary>
        /// The array is held by reference. The setter notifies only when a new array is assigned,
        /// so changing elements in place raises nothing. _SettlNoComb is a separate string and is
        /// not built from this array here.
        /// </summary>
        private string[] _SettlNo;
        private string _SettlNoComb;
        private string _Date;
        private long _OrderId;
        /// <summary>
        /// _TradeId is unsigned, unlike the long _OrderId, so it cannot be negative and tops out at
        /// 4,294,967,295.
        /// </summary>
        private uint _TradeId;
        private string _ClientType;
        private long _RectFlag;
        private long _LocationId;
        private int _DealCode;
        private string _CPCd;
        private string _Status;
        /// <summary>
        /// Yield and DirtyPrice are whole numbers; no scaling is applied to them in this class.
        /// </summary>
        private long _Yield;
        private long _DirtyPrice;
        private string _ElaspedTime;

        private string _ScripID;
        private string _ISIN;

        #region
        /// <summary>
        /// This is the shared delegate list for all subscribers, read by NotifyPropertyChanged. It
        /// is hidden from the debugger's variable windows.
        /// </summary>
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private System.ComponentModel.PropertyChangedEventHandler _propertyChanged;


        /// <summary>
        /// Custom accessors replace the compiler-generated event, so add and remove both update
        /// _propertyChanged through a compare-and-swap retry instead of a lock.
        /// </summary>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged
        {
            add
            {
                System.ComponentModel.PropertyChangedEventHandler handler = _propertyChanged;
                System.ComponentModel.PropertyChangedEventHandler handler2;
                System.ComponentModel.PropertyChangedEventHandler value2;
                do
                {
                    handler2 = handler;
                    value2 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(handler2, value);
                    // The store happens only if the field still equals handler2. For example, if
                    // thread A reads the list [h1] and thread B meanwhile stores [h1,h2], A's
                    // exchange fails and returns [h1,h2]. A then loops, combines its handler onto
                    // that list, and stores all three.
                    handler = System.Threading.Interlocked.CompareExchange(ref _propertyChanged, value2, handler2);
                }
                while ((object)handler != handler2);
            }
            remove
            {
                System.ComponentModel.PropertyChangedEventHandler handler = _propertyChanged;
                System.ComponentModel.PropertyChangedEventHandler handler2;
                System.ComponentModel.PropertyChangedEventHandler value2;
                do
                {
                    handler2 = handler;
                    // Removing a handler that is not subscribed returns the same list, so the loop
                    // ends after one pass with no change. Removing the last handler leaves the
                    // field null.
                    value2 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(handler2, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref _propertyChanged, value2, handler2);
                }
                while ((object)handler != handler2);
            }
        }

        /// <summary>
        /// An empty name, the default, signals to listeners that all properties may have changed.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // Nothing is raised when there are no subscribers. Handlers run synchronously on the
            // setter's thread, and an exception in one stops the rest and surfaces in the setter.
            if ((object)this._propertyChanged != null)
            {
                var e = new System.ComponentModel.PropertyChangedEventArgs(propertyName);

                _propertyChanged(this, e);
            }
        }

        #endregion

        public int MemberID
        {
            get { return _MemberID; }
            set
            {
                _MemberID = value;
                NotifyPropertyChanged(ObservableProperties.MemberID);
            }
        }

        public int TraderId
        {
            get { return _TraderId; }
            set
            {
                _TraderId = value;
                NotifyPropertyChanged(ObservableProperties.TraderId);
            }
        }

        public string BSFlag
        {
            get { return _BSFlag; }
            set
            {
                _BSFlag = value;
                NotifyPropertyChanged(ObservableProperties.BSFlag);
            }
        }

        public string OrdType
        {
            get { return _OrdType; }
            set
            {
                _OrdType = value;
                NotifyPropertyChanged(ObservableProperties.OrdType);
            }
        }

        public int Segment
        {
            get { return _Segment; }
            set
            {
                _Segment = value;
                NotifyPropertyChanged(ObservableProperties.Segment);
            }
        }

        public long PendingQty
        {
            get { return _PendingQty; }
            set
            {
                _PendingQty = value;
                NotifyPropertyChanged(ObservableProperties.PendingQty);
            }
        }

        public long Qty
        {
            get { return _Qty; }
            set
            {
                _Qty = value;
                NotifyPropertyChanged(ObservableProperties.Qty);
            }
        }

        public string ScripName
        {
            get { return _ScripName; }
            set
            {
                _ScripName = value;
                NotifyPropertyChanged(ObservableProperties.ScripName);
            }
        }

        public long ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
                NotifyPropertyChanged(ObservableProperties.ScripCode);
            }
        }

        public long Reserved
        {
            get { return _Reserved; }
            set
            {
                _Reserved = value;
                NotifyPropertyChanged(ObservableProperties.Reserved);
            }
        }

        public string Rate
        {
            get { return _Rate; }
            set
            {
                _Rate = value;
                NotifyPropertyChanged(ObservableProperties.Rate);
            }
        }

        public double Rate1
        {
            get { return _Rate1; }
            set
            {
                _Rate1 = value;
                NotifyPropertyChanged(ObservableProperties.Rate1);
            }
        }

        public string Client
        {
            get { return _Client; }
            set
            {
                _Client = value;
                NotifyPropertyChanged(ObservableProperties.Client);
            }
        }

        public string Time
        {
            get { return _Time; }
            set
            {
                _Time = value;
                NotifyPropertyChanged(ObservableProperties.Time);
            }
        }

        public string TimeOnly
        {
            get { return _TimeOnly; }
            set
            {
                _TimeOnly = value;
                NotifyPropertyChanged(ObservableProperties.TimeOnly);
            }
        }

        public string OrderTimeStamp
        {
            get { return _OrderTimeStamp; }
            set
            {
                _OrderTimeStamp = value;
                NotifyPropertyChanged(ObservableProperties.OrderTimeStamp);
            }
        }

        public string OrderTimeStamp1
        {
            get { return _OrderTimeStamp1; }
            set
            {
                _OrderTimeStamp1 = value;
                NotifyPropertyChanged(ObservableProperties.OrderTimeStamp1);
            }
        }

        public string ScripGroup
        {
            get { return _ScripGroup; }
            set
            {
                _ScripGroup = value;
                NotifyPropertyChanged(ObservableProperties.ScripGroup);
            }
        }

        /// <summary>
        /// The getter returns the same array instance, so a caller that edits its elements changes
        /// this model's data without any notification.
        /// </summary>
        public string[] SettlNo
        {
            get { return _SettlNo; }
            set
            {
                _SettlNo = value;
                NotifyPropertyChanged(ObservableProperties.SettlNo);
            }
        }

        public string SettlNoComb
        {
            get { return _SettlNoComb; }
            set
            {
                _SettlNoComb = value;
                NotifyPropertyChanged(ObservableProperties.SettlNoComb);
            }
        }

        public string Date
        {
            get { return _Date; }
            set
            {
                _Date = value;
                NotifyPropertyChanged(ObservableProperties.Date);
            }
        }

        public long OrderId
        {
            get { return _OrderId; }
            set
            {
                _OrderId = value;
                NotifyPropertyChanged(ObservableProperties.OrderId);
            }
        }



        /// <summary>
        /// Assigning a long here needs an explicit cast. In unchecked code a negative value wraps
        /// instead of failing; for example, (uint)-1 becomes 4,294,967,295.
        /// </summary>
        public uint TradeId
        {
            get { return _TradeId; }
            set
            {
                _TradeId = value;
                NotifyPropertyChanged(ObservableProperties.TradeId);
            }
        }

        public string ClientType
        {
            get { return _ClientType; }
            set
            {
                _ClientType = value;
                NotifyPropertyChanged(ObservableProperties.ClientType);
            }
        }

        public long RectFlag
        {
            get { return _RectFlag; }
            set
            {
                _RectFlag = value;
                NotifyPropertyChanged(ObservableProperties.RectFlag);
            }
        }

        public long LocationId
        {
            get { return _LocationId; }
            set
            {
                _LocationId = value;
                NotifyPropertyChanged(ObservableProperties.LocationId);
            }
        }

        public int DealCode
        {
            get { return _DealCode; }
            set
            {
                _DealCode = value;
                NotifyPropertyChanged(ObservableProperties.DealCode);
            }
        }

        public string CPCd
        {
            get { return _CPCd; }
            set
            {
                _CPCd = value;
                NotifyPropertyChanged(ObservableProperties.CPCd);
            }
        }

        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
                NotifyPropertyChanged(ObservableProperties.Status);
            }
        }

        public long Yield
        {
            get { return _Yield; }
            set
            {
                _Yield = value;
                NotifyPropertyChanged(ObservableProperties.Yield);
            }
        }

        public long DirtyPrice
        {
            get { return _DirtyPrice; }
            set
            {
                _DirtyPrice = value;
                NotifyPropertyChanged(ObservableProperties.DirtyPrice);
            }
        }

        /// <summary>
        /// This setter only stores the value, with no PropertyChanged, so a bound view keeps the
        /// old text until it reads the property again.
        /// </summary>
        public string ElaspedTime
        {
            get { return _ElaspedTime; }
            set
            {
                _ElaspedTime = value;
            }
        }

        /// <summary>
        /// Like ElaspedTime, this setter only stores the value and raises no notification.
        /// </summary>
        public string ScripID
        {
            get { return _ScripID; }
            set
            {
                _ScripID = value;
            }
        }

        public string ISIN
        {
            get { return _ISIN; }
            set
            {
                _ISIN = value;
                NotifyPropertyChanged(ObservableProperties.ISIN);
            }
        }

    }
}
