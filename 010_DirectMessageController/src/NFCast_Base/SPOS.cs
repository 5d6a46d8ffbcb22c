namespace DirectMessageController.NFCast_Base
{
	/// <summary>
	/// Summary description for SPOS.
	/// </summary>
	public abstract class SPOS : IMessageProcessor
	{
        #region structures

        /// <summary>
        /// Sub structure for SPOS
        /// </summary>
        public class SubStructure
        {
            /// <summary>
            /// Instrument code for the cancelled order totals that follow. All values are held as
            /// 64-bit.
            /// </summary>
            public long InstrumentCode;
            /// <summary>
            /// Buy and sell cancelled quantities and order counts are separate fields and are not
            /// netted here.
            /// </summary>
            public long CancelledBuyQty;
            public long CancelledBuyOrders;
            public long CancelledSellQty;
            public long CancelledSellOrders;
            public long ReservedField5;
            public long ReservedField6;
        }
        #endregion structures

        #region variables

        /// <summary>
        /// Structure for SPOS broadcast
        /// </summary>
        public SubStructure objSubStructure;
        /// <summary>
        /// Header fields decoded by the subclass. They are overwritten by each message.
        /// </summary>
        private int mintMessageType;
        private int mintReservedField;
        private int mintReservedField1;
        /// <summary>
        /// The only unsigned header field. It matches the other broadcast bases' layout.
        /// </summary>
        private ushort mintReservedField2;
        private short mintHour;
        private short mintMinute;
        private short mintSeconds;
        private short mintMiliSeconds;
        private short mintReservedField3;
        private short mintReservedField4;
        /// <summary>
        /// Number of records following the header. Each record reuses objSubStructure.
        /// </summary>
        private short mintNoOfRecs;

        #endregion variables 

        #region abstract Methods
        //Reads the Broadcast Messages and process it.. 
        // IMessageProcessor.MesssageProcess()
        public abstract void MessageProcess(byte[] pobjByte);
        #endregion abstract Methods

        #region properties 

        //This Property Exposes method to Read and Write MessageType + fixedlength 
        protected int MessageType
        {
            get { return this.mintMessageType; }
            set { this.mintMessageType = value; }
        }

        //This Property Exposes method to Read and Write ReservedField
        protected int ReservedField
        {
            get { return this.mintReservedField; }
            set { this.mintReservedField = value; }
        }

        //This Property Exposes method to Read and Write ReservedField1
        protected int ReservedField1
        {
            get { return this.mintReservedField1; }
            set { this.mintReservedField1 = value; }
        }

        //This Property Exposes method to Read and Write ReservedField2
        protected ushort ReservedField2
        {
            get { return this.mintReservedField2; }
            set { this.mintReservedField2 = value; }
        }

        //This Property Exposes method to Read and Write Hour + fixedlength
        protected short Hour
        {
            get { return this.mintHour; }
            set { this.mintHour = value; }
        }

        //This Property Exposes method to Read and Write Minute + fixedlength
        protected short Minute
        {
            get { return this.mintMinute; }
            set { this.mintMinute = value; }
        }

        //This Property Exposes method to Read and Write Seconds + fixedlength
        protected short Seconds
        {
            get { return this.mintSeconds; }
            set { this.mintSeconds = value; }
        }

        //This Property Exposes method to Read and Write MiliSeconds + fixedlength
        protected short MiliSeconds
        {
            get { return this.mintMiliSeconds; }
            set { this.mintMiliSeconds = value; }
        }
        //This Property Exposes method to Read and Write ReservedField3
        protected short ReservedField3
        {
            get { return this.mintReservedField3; }
            set { this.mintReservedField3 = value; }
        }

        //This Property Exposes method to Read and Write ReservedField4
        protected short ReservedField4
        {
            get { return this.mintReservedField4; }
            set { this.mintReservedField4 = value; }
        }
        // This Property Exposes method to Read and Write NoOfRecs + fixedlength
        protected short NoOfRecs
        {
            get { return this.mintNoOfRecs; }
            set { this.mintNoOfRecs = value; }
        }

        #endregion properties  
    }
}
