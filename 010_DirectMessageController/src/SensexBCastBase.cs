using System;

namespace DirectMessageController
{
    /// <summary>
    /// Summary description for SensexBCastBase.
    /// </summary>
    public abstract class SensexBCastBase : IMessageProcessor
    {

        #region structures 

        /// <summary>
        /// Sub structure for SensexBase
        /// </summary>
        public class SubStructure
        {
            /// <summary>
            /// Kept as text as received, not as a parsed time value.
            /// </summary>
            public string    Time;
            public Int32      IndexCode;
            public Int32      IndexHigh;
            public Int32      IndexLow;
            public Int32      IndexOpen;
            public Int32      IndexClose;
            public Int32      IndexValue;
            public string     IndexId;
            /// <summary>
            /// Stored separately from IndexClose. The static prevcloseHash is shared by every
            /// instance and every subclass, so entries live for the life of the process.
            /// </summary>
            public Int32      prevClose;
            public string     IndicativeFlag;
            public string     IndicativeValue;
            public char       ReservedField1;
            public char       ReservedField2;
            public char       ReservedField3;
            public string     ReservedField4;
            public Int16     ReservedField5;
            public Int16    ReservedField6;
        }
        #endregion structures

        #region variables
        //previous close cache
        public static System.Collections.Hashtable prevcloseHash = new System.Collections.Hashtable();
        
        /// <summary>
        /// Structure for SensexBroadCast
        /// </summary>
        public SubStructure objSubStructure; 
        /// <summary>
        /// Header fields are decoded per message by the subclass's MessageProcess. Each new message
        /// overwrites them, so they hold only the most recent header.
        /// </summary>
        private Int32 mintMessageType;
        private Int32 mintReservedField;
        private Int32 mintReservedField1;
        /// <summary>
        /// The only unsigned header field. Keep the type if the byte layout is changed, or large
        /// values will read as negative.
        /// </summary>
        private UInt16 mintReservedField2;
        private Int16 mintHour;
        private Int16 mintMinute;
        private Int16 mintSeconds;
        private Int16 mintMiliSeconds;
        private Int16 mintReservedField3;
        private Int16 mintTradingSession;
        /// <summary>
        /// Count of records in the message body. Only 16 bits, so a body can never report more than
        /// 32767 records.
        /// </summary>
        private Int16 mintNoOfRecs;

        #endregion variables 

        #region abstract Methods
        //Reads the Broadcast Messages and process it.. 
        // IMessageProcessor.MesssageProcess()
        public abstract void MessageProcess(byte[] pobjByte);
              
        #endregion abstract Methods

        #region properties 
 
        //This Property Exposes method to Read and Write MessageType + fixedlength 
        protected Int32 MessageType
        {
            get{ return this.mintMessageType;}
            set{ this.mintMessageType = value;}
        }

        //This Property Exposes method to Read and Write ReservedField
        protected Int32 ReservedField
        {
            get{ return this.mintReservedField;}
            set{ this.mintReservedField = value;}
        }

        //This Property Exposes method to Read and Write ReservedField1
        protected Int32 ReservedField1
        {
            get{ return this.mintReservedField1;}
            set{ this.mintReservedField1 = value;}
        }

        //This Property Exposes method to Read and Write ReservedField2
        protected UInt16 ReservedField2
        {
            get{ return this.mintReservedField2;}
            set{ this.mintReservedField2 = value;}
        }

        //This Property Exposes method to Read and Write Hour + fixedlength
        protected Int16 Hour
        {
            get{ return this.mintHour;}
            set{ this.mintHour = value;}
        }

        //This Property Exposes method to Read and Write Minute + fixedlength
        protected Int16 Minute
        {
            get{ return this.mintMinute;}
            set{ this.mintMinute = value;}
        }

        //This Property Exposes method to Read and Write Seconds + fixedlength
        protected Int16 Seconds
        {
            get{ return this.mintSeconds;}
            set{ this.mintSeconds = value;}
        }

        //This Property Exposes method to Read and Write MiliSeconds + fixedlength
        protected Int16 MiliSeconds
        {
            get{ return this.mintMiliSeconds;}
            set{ this.mintMiliSeconds = value;}
        }
        //This Property Exposes method to Read and Write ReservedField3
        protected Int16 ReservedField3
        {
            get{ return this.mintReservedField3;}
            set{ this.mintReservedField3 = value;}
        }

        //This Property Exposes method to Read and Write TradingSession + fixedlength
        protected Int16 TradingSession
        {
            get{ return this.mintTradingSession;}
            set{ this.mintTradingSession = value;}
        }

        // This Property Exposes method to Read and Write NoOfRecs + fixedlength
        protected Int16 NoOfRecs
        {
            get{ return this.mintNoOfRecs;}
            set{ this.mintNoOfRecs = value;}
        }

        #endregion properties  
    }
}
