/*
 * Order request model that adds hour, minute, second and filler strings to the MessageTag it
 * inherits from orderBaseRequest. Each property is a bare get/set with no validation and no change
 * notification.
 */
#region Using Directives
using System;
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    public class OrderNomralRequest : orderBaseRequest
    {
        /// <summary>
        /// The time parts are kept as strings, so no numeric parsing or range check happens when
        /// they are set.
        /// </summary>
        private String _Hour;

        public String Hour
        {
            get { return this._Hour; }
            set { this._Hour = value; }
        }
        private String _Minute;

        public String Minute
        {
            get { return this._Minute; }
            set { this._Minute = value; }
        }
        private String _Second;

        public String Second
        {
            get { return this._Second; }
            set { this._Second = value; }
        }
        private String _Filler;

        public String Filler
        {
            get { return this._Filler; }
            set { this._Filler = value; }
        }

    }
}
