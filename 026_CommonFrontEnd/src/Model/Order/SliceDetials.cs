/*
 * Holds the details of one slice as plain properties for binding, deriving from BaseViewModel.
 * Only Reason raises a change notification, through NotifyPropertyChanged. Every other setter just
 * stores, so a view bound to those properties does not refresh when they change afterwards.
 * Quantities appear both as a string (Qty) and as ints (ActualQty, KillQty), and nothing here
 * converts between them.
 */
using CommonFrontEnd.Common;
using System.Diagnostics;
using System.Runtime.CompilerServices;

namespace CommonFrontEnd.Model.Order
{
    public class SliceDetials : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// These five fields are hidden from debugger variable windows. Their values remain visible
        /// through the matching properties.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _basktProt;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _clientID;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _clientType;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _sliceReferenceID;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _CPCode;

        /// <summary>
        /// Backs FullMessageTag as a string, while PartialMsgTag is an int in a separate field. The
        /// two are never derived from each other here.
        /// </summary>
        private string fieldPMessageTag;

        private int fieldPartialMessageTag;

        private string fieldSliceType;

        private string fieldValue;

        private string fieldQty;

        private string fieldBuySell;

        private int fieldActualQty;

        private int fieldKillQty;

        private string fieldScripID;

        private string fieldTValue;

        private string fieldAvgPrice;

        public string BasktProt
        {
            get
            {
                return _basktProt;
            }

            set
            {
                _basktProt = value;
            }
        }

        public string clientID
        {
            get
            {
                return _clientID;
            }

            set
            {
                _clientID = value;
            }
        }

        public string clientType
        {
            get
            {
                return _clientType;
            }

            set
            {
                _clientType = value;
            }
        }

        public string SliceRefID
        {
            get
            {
                return _sliceReferenceID;
            }

            set
            {
                _sliceReferenceID = value;
            }
        }

        public string CPCode
        {
            get
            {
                return _CPCode;
            }

            set
            {
                _CPCode = value;
            }
        }
        public string FullMessageTag
        {
            get { return this.fieldPMessageTag; }
            set { this.fieldPMessageTag = value; }
        }

        public int PartialMsgTag
        {
            get { return this.fieldPartialMessageTag; }
            set { this.fieldPartialMessageTag = value; }
        }

        public string SliceType
        {
            get { return this.fieldSliceType; }
            set { this.fieldSliceType = value; }
        }
        public string Value
        {
            get { return this.fieldValue; }
            set { this.fieldValue = value; }
        }

        /// <summary>
        /// Qty, Value, tValue and avgPrice are kept as strings, so parsing and formatting them is
        /// left to callers.
        /// </summary>
        public string Qty
        {
            get { return this.fieldQty; }
            set { this.fieldQty = value; }
        }

        public string BuySell
        {
            get { return this.fieldBuySell; }
            set { this.fieldBuySell = value; }
        }

        public int ActualQty
        {
            get { return this.fieldActualQty; }
            set { this.fieldActualQty = value; }
        }

        public int KillQty
        {
            get { return this.fieldKillQty; }
            set { this.fieldKillQty = value; }
        }

        public string scripID
        {
            get { return this.fieldScripID; }
            set { this.fieldScripID = value; }
        }

        public string tValue
        {
            get { return this.fieldTValue; }
            set { this.fieldTValue = value; }
        }

        public string avgPrice
        {
            get { return this.fieldAvgPrice; }
            set { this.fieldAvgPrice = value; }
        }

        /// <summary>
        /// Declared without an access modifier, so it is private.
        /// </summary>
        string falidReason;
        public string Reason
        {
            get
            {
                return falidReason;
            }
            set
            {

                falidReason = value;
                // Stores the value first and then notifies, so a handler reading Reason gets the
                // new text.
                NotifyPropertyChanged(CommonData.Reason);
            }
        }
    }
}
