/*
 * Abstract base for processors of a time broadcast. It stores a common header of message type,
 * reserved values and a time split into hour, minute, second and millisecond. Decoding the byte
 * buffer is left to each subclass's MessageProcess. Only the four time parts and the Source and
 * Market fields are public, so code outside the hierarchy can read the decoded time but not the
 * reserved values.
 */
using System;

namespace DirectMessageController
{
    public abstract class TimeBCastBase : IMessageProcessor
    {
        public abstract void MessageProcess(byte[] pobjBytes);

        #region Message Structure

        #region Private Members

        //Common Header
        private int mintMessageType;
        private int mintReservedField;
        private int mintReservedField1;
        private UInt16 mushReservedField2 = 0;

        private Int16 mhHour = 0;
        private Int16 mhMinute = 0;
        private Int16 mhSecond = 0;
        private Int16 mhMilliSecond = 0;

        private Int16 mshReservedField3 = 0;
        private Int16 mshReservedField4 = 0;
        private Int16 mshReservedField5 = 0;

        private Char gcReservedField6 = char.MinValue;
        private Char gcReservedField7 = char.MinValue;
        private String gcReservedField8;

        #endregion

        #region Protected Properties

        protected int MessageType { get => mintMessageType; set => mintMessageType = value; }
        protected int ReservedField { get => mintReservedField; set => mintReservedField = value; }
        protected int ReservedField1 { get => mintReservedField1; set => mintReservedField1 = value; }
        protected UInt16 ReservedField2 { get => mushReservedField2; set => mushReservedField2 = value; }
        /// <summary>
        /// The time parts start at zero, so before a subclass sets them they read as 00:00:00.000.
        /// </summary>
        public Int16 Hour { get => mhHour; set => mhHour = value; }

        public short Minute { get => mhMinute; set => mhMinute = value; }

        public short Second { get => mhSecond; set => mhSecond = value; }

        public short MilliSecond { get => mhMilliSecond; set => mhMilliSecond = value; }

        protected short ReservedField3 { get => mshReservedField3; set => mshReservedField3 = value; }
        protected short ReservedField4 { get => mshReservedField4; set => mshReservedField4 = value; }
        protected short ReservedField5 { get => mshReservedField5; set => mshReservedField5 = value; }

        protected Char ReservedField6 { get => gcReservedField6; set => gcReservedField6 = value; }

        protected Char ReservedField7 { get => gcReservedField7; set => gcReservedField7 = value; }

        protected String ReservedField8 { get => gcReservedField8; set => gcReservedField8 = value; }

        #endregion

        /// <summary>
        /// Public fields rather than properties, defaulting to zero; they sit outside the header
        /// storage and are left for subclasses or callers to set.
        /// </summary>
        public int Source;
        public int Market;

        #endregion
    }
}
