/*
 * Holds one risk detail record: order figures such as scrip code, rate, quantity, available
 * quantity and order id, three value fields, event and error codes, a split timestamp and several
 * text fields. It has no base class and no logic; every property reads and writes its private
 * field directly.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ERRMDetailUMSGrp
    {
        private int scripCode;
        private int rate;
        /// <summary>
        /// Qty and AvailableQty are independent ints, and nothing here caps AvailableQty at Qty.
        /// </summary>
        private int qty;
        private int availableQty;
        private int orderTag;
        private int termId;
        private int mktType;
        private int filler1;
        /// <summary>
        /// The field is eventCode but its property is Event, so anything that binds or serializes
        /// by property name sees Event.
        /// </summary>
        private short eventCode;
        private short errorcode;
        private short retention;
        private short filler2;
        private long orderId;
        /// <summary>
        /// Because the field is named value, the property uses this.value; without the this. prefix
        /// the setter would assign its implicit value parameter to itself and leave the field
        /// unchanged.
        /// </summary>
        private long value;
        /// <summary>
        /// Value, ValueUtilized and RRMValue are separate longs with no arithmetic linking them
        /// here.
        /// </summary>
        private long valueUtilized;
        private long rRMValue;
        private long filler3;
        /// <summary>
        /// The timestamp parts are strings that are never parsed or range-checked in this class.
        /// </summary>
        private string year;
        private string month;
        private string day;
        private string hour;
        private string minute;
        private string second;
        /// <summary>
        /// The filler4, filler5 and filler6 properties start with a lower-case letter, so binding
        /// by name must use that exact case.
        /// </summary>
        private string _filler4;
        private string _filler5;
        private string type;
        private string message;
        private string cpcode;
        private string _filler6;
        private string client;

        public int ScripCode { get => scripCode; set => scripCode = value; }
        public int Rate { get => rate; set => rate = value; }
        public int Qty { get => qty; set => qty = value; }
        public int AvailableQty { get => availableQty; set => availableQty = value; }
        public int OrderTag { get => orderTag; set => orderTag = value; }
        public int TermId { get => termId; set => termId = value; }
        public int MktType { get => mktType; set => mktType = value; }
        public int Filler1 { get => filler1; set => filler1 = value; }
        public short Event { get => eventCode; set => eventCode = value; }
        public short Errorcode { get => errorcode; set => errorcode = value; }
        public short Retention { get => retention; set => retention = value; }
        public short Filler2 { get => filler2; set => filler2 = value; }
        public long OrderId { get => orderId; set => orderId = value; }
        public long Value { get => this.value; set => this.value = value; }
        public long ValueUtilized { get => valueUtilized; set => valueUtilized = value; }
        public long RRMValue { get => rRMValue; set => rRMValue = value; }
        public long Filler3 { get => filler3; set => filler3 = value; }
        public string Year { get => year; set => year = value; }
        public string Month { get => month; set => month = value; }
        public string Day { get => day; set => day = value; }
        public string Hour { get => hour; set => hour = value; }
        public string Minute { get => minute; set => minute = value; }
        public string Second { get => second; set => second = value; }
        public string filler4 { get => _filler4; set => _filler4 = value; }
        public string filler5 { get => _filler5; set => _filler5 = value; }
        public string Type { get => type; set => type = value; }
        public string Message { get => message; set => message = value; }
        public string Cpcode { get => cpcode; set => cpcode = value; }
        public string filler6 { get => _filler6; set => _filler6 = value; }
        public string Client { get => client; set => client = value; }
    }
}
