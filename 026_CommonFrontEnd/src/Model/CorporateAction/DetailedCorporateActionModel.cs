/*
 * Pairs a corporate-action purpose code with its full name in a holder that implements
 * INotifyPropertyChanged. Subscribers attach through the same compare-and-swap event accessors
 * used by the other models. However, neither property setter calls the private
 * NotifyPropertyChanged. Assigning Purpose or PurposeFullName therefore raises no event, and a
 * bound view shows only the values present when it reads them.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.CorporateAction
{
    public class DetailedCorporateActionModel : System.ComponentModel.INotifyPropertyChanged
    {
        private string _Purpose;
        private string _PurposeFullName;


        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private System.ComponentModel.PropertyChangedEventHandler _propertyChanged;

        #region
        /// <summary>
        /// The loop retries CompareExchange until the field still holds the delegate that the new
        /// list was built from, so concurrent add and remove calls do not overwrite each other.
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
                    value2 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(handler2, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref _propertyChanged, value2, handler2);
                }
                while ((object)handler != handler2);
            }
        }

        /// <summary>
        /// This method is private, so only this class could raise the event. Unlike the other
        /// models, it takes no default property name.
        /// </summary>
        private void NotifyPropertyChanged(string propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion

        public string Purpose
        {
            get
            {
                return _Purpose;
            }
            set
            {
                _Purpose = value;

            }
        }

        public string PurposeFullName
        {
            get { return _PurposeFullName; }
            set
            {
                _PurposeFullName = value;
            }
        }

    }
}
