/*
 * Plain data holder for one order record, with ids, rate and quantities, side and type, date and
 * time parts, client and location details, yield and dirty price. Each property is a bare get/set
 * over a private field, so values are stored exactly as assigned, with no validation, conversion
 * or change notification. The class has no base class and carries no MessageTag of its own.
 */
#region Using Directives
using System;
using System.Timers;
#endregion

namespace CommonFrontEnd.Model.Order
{
    public class OrderNomralUMSGrp
    {
        /// <summary>
        /// ScripCode and OrderId are unsigned 32-bit values, ranging from 0 to 4,294,967,295.
        /// </summary>
        private uint _ScripCode;

        public uint ScripCode
        {
            get { return this._ScripCode; }
            set { this._ScripCode = value; }
        }
        private uint _OrderId;

        public uint OrderId
        {
            get { return this._OrderId; }
            set { this._OrderId = value; }
        }

        /// <summary>
        /// Rate is a 32-bit integer, and no scaling to a fractional price happens in this class.
        /// </summary>
        private Int32 _Rate;

        public int Rate
        {
            get { return this._Rate; }
            set { this._Rate = value; }
        }

        private Int32 _OriginalQty;

        public int OriginalQty
        {
            get { return this._OriginalQty; }
            set { this._OriginalQty = value; }
        }

        /// <summary>
        /// PendQty is stored independently of OriginalQty, and nothing here keeps it at or below
        /// the original quantity.
        /// </summary>
        private Int32 _PendQty;

        public int PendQty
        {
            get { return this._PendQty; }
            set { this._PendQty = value; }
        }

        private Int32 _Retention;

        public int Retention
        {
            get { return this._Retention; }
            set { this._Retention = value; }
        }

        private Int32 _OrderTag;

        public Int32 OrderTag
        {
            get { return this._OrderTag; }
            set { this._OrderTag = value; }
        }
        private Int32 _LTId;

        public Int32 LTId
        {
            get { return this._LTId; }
            set { this._LTId = value; }
        }

        /// <summary>
        /// Type_c and BuyOrSell are free strings, and no set of allowed values is enforced here.
        /// </summary>
        private String _Type_c;

        public String Type_c
        {
            get { return this._Type_c; }
            set { this._Type_c = value; }
        }

        private String _BuyOrSell;

        public String BuyOrSell
        {
            get { return this._BuyOrSell; }
            set { this._BuyOrSell = value; }
        }
        /// <summary>
        /// The date and time are split into separate string parts, and nothing in this class
        /// combines them into a DateTime or checks that they form a valid moment.
        /// </summary>
        private String _Day;

        public String Day
        {
            get { return this._Day; }
            set { this._Day = value; }
        }
        private String _Month;

        public String Month
        {
            get { return this._Month; }
            set { this._Month = value; }
        }
        private String _Year;

        public String Year
        {
            get { return this._Year; }
            set { this._Year = value; }
        }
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
        private String _ClientId;

        public String ClientId
        {
            get { return this._ClientId; }
            set { this._ClientId = value; }
        }

        private Int32 _CustCode;

        public Int32 CustCode
        {
            get { return this._CustCode; }
            set { this._CustCode = value; }
        }

        /// <summary>
        /// CAClass is a UInt16, so it holds only 0 to 65,535.
        /// </summary>
        private UInt16 _CAClass;

        public UInt16 CAClass
        {
            get { return this._CAClass; }
            set { this._CAClass = value; }
        }
        
        private Int32 _MinQty;

        public Int32 MinQty
        {
            get { return this._MinQty; }
            set { this._MinQty = value; }
        }

        /// <summary>
        /// LocationId is the only unsigned 64-bit field, so it is wider than any of the other ids
        /// in this record.
        /// </summary>
        private UInt64 _LocationId;

        public UInt64 LocationId
        {
            get { return this._LocationId; }
            set { this._LocationId = value; }
        }

        private String _Cpcode;

        public String Cpcode
        {
            get { return this._Cpcode; }
            set { this._Cpcode = value; }
        }

        private String _Filler;
 
        public String Filler
        {
            get { return this._Filler; }
            set { this._Filler = value; }
        }

        /// <summary>
        /// Yield is 32-bit while DirtyPrice is 64-bit, so only DirtyPrice can hold values above
        /// 2,147,483,647.
        /// </summary>
        private int _Yield;

        public int Yield
        {
            get { return this._Yield; }
            set { this._Yield = value; }
        }

        private long _DirtyPrice;

        public long DirtyPrice
        {
            get { return this._DirtyPrice; }
            set { this._DirtyPrice = value; }
        }

    }
}
