using System;

namespace DirectMessageController
{
    /// <summary>
    /// Summary description for SensexDetailBCastBase.
    /// </summary>
    public abstract class SensexDetailBCastBase : IMessageProcessor
    {

        #region structures 

        /// <summary>
        /// Sub structure for SensexDetailBase
        /// </summary>
        public class SubStructure
        {
            /// <summary>
            /// Same index fields as SensexBCastBase.SubStructure but without time, previous close
            /// or indicative values. Code that reads both must not assume the two classes are
            /// interchangeable.
            /// </summary>
            public Int32 IndexCode;
            public Int32 IndexHigh;
            public Int32 IndexLow;
            public Int32 IndexOpen;
            public Int32 IndexClose;
            public Int32 IndexValue;
            public string IndexId;
            public char Filler;
        }
        #endregion structures
        #region variables

        /// <summary>
        /// One instance reused across records. Fields from an earlier record remain until
        /// overwritten.
        /// </summary>
        public SubStructure objSubStructure;
        private Int32 mintMessageType;
        private Int16 mintSequenceNo;
        private Int16 mintNoOfRecs;
        /// <summary>
        /// Here the session is held next to the time fields. In this layout the time is stored as
        /// single chars rather than 16-bit numbers.
        /// </summary>
        private Int16 mintTradingSession;
        
        /// <summary>
        /// Hour, minute and second are each a single char here. Do not treat them as Int16 values
        /// as the other bases do.
        /// </summary>
        private char mchrHour;
        private char mchrMinute;
        private char mchrSeconds;
        /// <summary>
        /// Trailing padding carried as text. It holds no business value.
        /// </summary>
        private string mstrFiller;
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

        //This Property Exposes method to Read and Write Sequence No + fixedlength
        protected Int16 SequenceNo
        {
            get{ return this.mintSequenceNo;}
            set{ this.mintSequenceNo = value;}
        }

        // This Property Exposes method to Read and Write NoOfRecs + fixedlength
        protected Int16 NoOfRecs
        {
            get{ return this.mintNoOfRecs;}
            set{ this.mintNoOfRecs = value;}
        }

        //This Property Exposes method to Read and Write TradingSession + fixedlength
        protected Int16 TradingSession
        {
            get{ return this.mintTradingSession;}
            set{ this.mintTradingSession = value;}
        }

        //This Property Exposes method to Read and Write Hour + fixedlength
        protected char Hour
        {
            get{ return this.mchrHour;}
            set{ this.mchrHour = value;}
        }

        //This Property Exposes method to Read and Write Minute + fixedlength
        protected char Minute
        {
            get{ return this.mchrMinute;}
            set{ this.mchrMinute = value;}
        }

        //This Property Exposes method to Read and Write Seconds + fixedlength
        protected char Seconds
        {
            get{ return this.mchrSeconds;}
            set{ this.mchrSeconds = value;}
        }

        // This Property Exposes method to Read and Write Filler + fixedlength
        protected string Filler
        {
            get{ return this.mstrFiller;}
            set{ this.mstrFiller = value;}
        }

        #endregion properties  
    }
}
