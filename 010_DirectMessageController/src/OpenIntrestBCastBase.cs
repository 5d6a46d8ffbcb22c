/*
 * Abstract base for processors of an open-interest broadcast. It pairs a protected header with a
 * public nested per-instrument record held in stOpenInterestDetail. The header holds the message
 * type, reserved values, a time split into hours, minutes, seconds and milliseconds, and a record
 * count. MessageProcess is left to subclasses, which must set the header properties and create the
 * record themselves, since nothing here does either.
 */
using System;

namespace DirectMessageController
{
    public abstract class OpenIntrestBCastBase : IMessageProcessor
    {
        public abstract void MessageProcess(byte[] pobjBytes);

        /// <summary>
        /// Starts null, so a subclass must assign an instance before any of its fields are read, or
        /// the read throws NullReferenceException.
        /// </summary>
        public OpenInterestDetail stOpenInterestDetail;

        /// <summary>
        /// Mutable per-instrument record in which the three open-interest values default to zero
        /// and the string fields to null.
        /// </summary>
        public class OpenInterestDetail
        {
            public int CommonCode;
            public int Source;
            public int Market;
            public int InstrumentId;
            public long OpenInterestQty = 0;
            public long OpenInterestValue = 0;
            public int OpenInterestChange = 0;
            public string ReservedField;
            public int ReservedField1;
            public Int16 ReservedField2 = 0;
            public Int16 ReservedField3 = 0;
            public Char ReservedField4 = char.MinValue;
            public Char ReservedField5 = char.MinValue;
            public string ReservedField6;
        }

        #region Private Members

        //Common Header
        private Int32 mintMessageType;
        private Int32 mintReserveField;
        private Int32 mintReserveField1;
        private UInt16 mushReserveField2 = 0;

        private Int16 mshHours = 0;
        private Int16 mshMinute = 0;
        private Int16 mshSecond = 0;
        private Int16 mshMiliSecond = 0;

        private Int16 mshReserveField3 = 0;
        private Int16 mshReserveField4 = 0;
        /// <summary>
        /// Holds a count only, and nothing here ties it to the number of OpenInterestDetail
        /// records, since the class has a single record field.
        /// </summary>
        private Int16 mshNoOfRecords = 0;

        #endregion

        #region Protected Properties

        protected int MessageType { get => mintMessageType; set => mintMessageType = value; }
        protected int ReserveField { get => mintReserveField; set => mintReserveField = value; }
        protected int ReserveField1 { get => mintReserveField1; set => mintReserveField1 = value; }
        protected UInt16 ReserveField2 { get => mushReserveField2; set => mushReserveField2 = value; }

        protected Int16 Hours { get => mshHours; set => mshHours = value; }

        protected Int16 Minute { get => mshMinute; set => mshMinute = value; }

        protected Int16 Second { get => mshSecond; set => mshSecond = value; }

        protected Int16 MiliSecond { get => mshMiliSecond; set => mshMiliSecond = value; }

        protected Int16 ReserveField3 { get => mshReserveField3; set => mshReserveField3 = value; }
        protected Int16 ReserveField4 { get => mshReserveField4; set => mshReserveField4 = value; }
        protected Int16 NoOfRecords { get => mshNoOfRecords; set => mshNoOfRecords = value; }

        #endregion
    }
}
