/*
 * Holds one corporate-action record for a scrip as a bindable object. Each property writes its
 * backing field and then raises PropertyChanged through NotifyPropertyChanged, so a bound view can
 * refresh after each assignment. Subscribers are added and removed through custom event accessors
 * that update the shared _propertyChanged delegate with a compare-and-swap loop instead of a lock.
 * Most dates are held as strings beside separate sort strings, and the book-closure range is also
 * held as DateTime values. No property is derived from another, so whoever fills the record must
 * set each one.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.CorporateAction
{
    /// <summary>
    /// The event is raised after the field is written, so a handler that reads the property during
    /// the event sees the new value.
    /// </summary>
    public class CorporateActionModel : System.ComponentModel.INotifyPropertyChanged
    {
        private int _bcrduniqueness;
        private long _scripCode;
        private string _scripID;
        private string _Group;
        /// <summary>
        /// The book-closure range is kept twice: as text in these two fields and as DateTime in
        /// _BcStartDateTime and _BcEndDateTime. Nothing in the class keeps the two forms in step.
        /// </summary>
        private string _bookClosureFrom;
        private string _bookClosureTo;
        private string _purposeOrEvent;
        private string _exDate;
        /// <summary>
        /// _exDateSort is stored on its own and is never computed from _exDate here.
        /// </summary>
        private string _exDateSort;
        private string _scripName;
        private string _bcOrRdFlag;
        private string _applicableFor;
        private string _NDStartSetlNumber;
        private string _NDEndSetlNumber;
        private string _deliverySettlement;
        private string _NdStartDate;
        private string _ndEndDate;
        private string _recordDate;
        /// <summary>
        /// _recordDateSort is likewise independent of _recordDate; setting one leaves the other
        /// unchanged.
        /// </summary>
        private string _recordDateSort;
        private string _NdOrNDAndExFlag;
        /// <summary>
        /// The display flag is a separate field and is not computed from _NdOrNDAndExFlag.
        /// </summary>
        private string _DisplayNdOrNDAndExFlag;
        /// <summary>
        /// DateTime fields start at DateTime.MinValue until they are assigned, while the string
        /// fields start as null.
        /// </summary>
        private DateTime _BcStartDateTime;
        private DateTime _BcEndDateTime;


        /// <summary>
        /// This is the single delegate that every subscriber is combined into and that
        /// NotifyPropertyChanged invokes. It is hidden from the debugger's variable windows.
        /// </summary>
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private System.ComponentModel.PropertyChangedEventHandler _propertyChanged;

        /// <summary>
        /// Both accessors update _propertyChanged with the same lock-free retry loop, so handlers
        /// can be added or removed from several threads without losing one.
        /// </summary>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged
        {
            add
            {
                // Take a snapshot of the current delegate. Delegates are immutable, so Combine
                // builds a new invocation list and leaves this one untouched.
                System.ComponentModel.PropertyChangedEventHandler handler = _propertyChanged;
                System.ComponentModel.PropertyChangedEventHandler handler2;
                System.ComponentModel.PropertyChangedEventHandler value2;
                do
                {
                    handler2 = handler;
                    value2 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(handler2, value);
                    // CompareExchange stores value2 only if the field still holds handler2, and it
                    // returns whatever the field actually held. For example, if another thread
                    // added a handler between the read and this call, the returned delegate
                    // differs from handler2. The loop then repeats with the newer list and
                    // combines again, so neither subscription is dropped.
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
                    // Delegate.Remove returns the source unchanged when value is not in its list,
                    // so removing a handler that was never added writes back the same delegate and
                    // exits after one pass. Removing the last handler yields null.
                    value2 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(handler2, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref _propertyChanged, value2, handler2);
                }
                while ((object)handler != handler2);
            }
        }

        /// <summary>
        /// The default empty name follows the INotifyPropertyChanged convention that an empty name
        /// means all properties may have changed.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // With no subscribers the field is null and nothing is raised. Handlers run
            // synchronously on the caller's thread, so an exception in one skips any later
            // handlers and propagates back into the property setter.
            if ((object)this._propertyChanged != null)
            {
                var e = new System.ComponentModel.PropertyChangedEventArgs(propertyName);

                _propertyChanged(this, e);
            }
        }

        public int bcrduniqueness
        {
            get { return _bcrduniqueness; }
            set
            {
                _bcrduniqueness = value;
                // Every setter follows this pattern: it writes the field, then notifies. It does
                // so on every assignment, even when the new value equals the old one.
                NotifyPropertyChanged(ObservableProperties.bcrduniqueness);
            }
        }

        public long scripCode
        {
            get { return _scripCode; }
            set
            {
                _scripCode = value;
                NotifyPropertyChanged(ObservableProperties.scripCode);
            }
        }

        public string ScripID
        {
            get { return _scripID; }
            set
            {
                _scripID = value;
                NotifyPropertyChanged(ObservableProperties.ScripID);
            }
        }

        public string Group
        {
            get { return _Group; }
            set
            {
                _Group = value;
                NotifyPropertyChanged(ObservableProperties.Group);
            }
        }

        public string bookClosureFrom
        {
            get { return _bookClosureFrom; }
            set
            {
                _bookClosureFrom = value;
                // Setting the text form does not touch BcStartDateTime.
                NotifyPropertyChanged(ObservableProperties.bookClosureFrom);
            }
        }

        public string bookClosureTo
        {
            get { return _bookClosureTo; }

            set
            {
                _bookClosureTo = value;
                NotifyPropertyChanged(ObservableProperties.bookClosureTo);
            }
        }

        public string purposeOrEvent
        {
            get { return _purposeOrEvent; }
            set
            {
                _purposeOrEvent = value;
                NotifyPropertyChanged(ObservableProperties.purposeOrEvent);
            }

        }

        public string exDate
        {
            get { return _exDate; }
            set
            {
                _exDate = value;
                // Setting exDate leaves exDateSort as it was; each one raises its own
                // notification.
                NotifyPropertyChanged(ObservableProperties.exDate);
            }
        }

        public string exDateSort
        {
            get { return _exDateSort; }
            set
            {
                _exDateSort = value;
                NotifyPropertyChanged(ObservableProperties.exDateSort);
            }

        }

        public string scripName
        {
            get { return _scripName; }
            set
            {
                _scripName = value;
                NotifyPropertyChanged(ObservableProperties.scripName);
            }

        }
        public string bcOrRdFlag
        {
            get { return _bcOrRdFlag; }
            set
            {
                _bcOrRdFlag = value;
                NotifyPropertyChanged(ObservableProperties.bcOrRdFlag);
            }

        }
        public string applicableFor
        {
            get { return _applicableFor; }
            set
            {
                _applicableFor = value;
                NotifyPropertyChanged(ObservableProperties.applicableFor);
            }

        }

        public string NDStartSetlNumber
        {
            get { return _NDStartSetlNumber; }
            set
            {
                _NDStartSetlNumber = value;
                NotifyPropertyChanged(ObservableProperties.NDStartSetlNumber);
            }

        }

        public string NDEndSetlNumber
        {
            get { return _NDEndSetlNumber; }
            set
            {
                _NDEndSetlNumber = value;
                NotifyPropertyChanged(ObservableProperties.NDEndSetlNumber);
            }

        }

        public string deliverySettlement
        {
            get { return _deliverySettlement; }
            set
            {
                _deliverySettlement = value;
                NotifyPropertyChanged(ObservableProperties.deliverySettlement);
            }

        }

        public string NdStartDate
        {
            get { return _NdStartDate; }
            set
            {
                _NdStartDate = value;
                NotifyPropertyChanged(ObservableProperties.NdStartDate);
            }

        }

        public string ndEndDate
        {
            get { return _ndEndDate; }
            set
            {
                _ndEndDate = value;
                NotifyPropertyChanged(ObservableProperties.ndEndDate);
            }

        }

        public string recordDate
        {
            get { return _recordDate; }
            set
            {
                _recordDate = value;
                NotifyPropertyChanged(ObservableProperties.recordDate);
            }

        }

        public string recordDateSort
        {
            get { return _recordDateSort; }
            set
            {
                _recordDateSort = value;
                NotifyPropertyChanged(ObservableProperties.recordDateSort);
            }

        }

        public string NdOrNDAndExFlag
        {
            get { return _NdOrNDAndExFlag; }
            set
            {
                _NdOrNDAndExFlag = value;
                NotifyPropertyChanged(ObservableProperties.NdOrNDAndExFlag);
            }

        }
        public string DisplayNdOrNDAndExFlag
        {
            get { return _DisplayNdOrNDAndExFlag; }
            set
            {
                _DisplayNdOrNDAndExFlag = value;
                NotifyPropertyChanged(ObservableProperties.DisplayNdOrNDAndExFlag);
            }

        }

        /// <summary>
        /// The start is not compared with BcEndDateTime, so a start later than the end is stored as
        /// given.
        /// </summary>
        public DateTime BcStartDateTime
        {
            get { return _BcStartDateTime; }
            set
            {
                _BcStartDateTime = value;
                NotifyPropertyChanged(ObservableProperties.BcStartDateTime);
            }

        }

        public DateTime BcEndDateTime
        {
            get { return _BcEndDateTime; }
            set
            {
                _BcEndDateTime = value;
                NotifyPropertyChanged(ObservableProperties.BcEndDateTime);
            }

        }
    }
}
