using System;

namespace DirectMessageController
{
    /// <summary>
    /// Summary description for LPPRangeBCastBase.
    /// </summary>
    public abstract class LPPRangeBCastBase : IMessageProcessor
    {

        #region structures 

        /// <summary>
        /// Sub structure for LPPRangeBCastBase
        /// </summary>
        public class SubStructure
        {
            /// <summary>
            /// Key under which the limits are expected to be stored in LPPDataCollection, which
            /// takes a long key.
            /// </summary>
            public int InstrumentCode;
            /// <summary>
            /// Raw integer prices as broadcast. No scaling is applied here.
            /// </summary>
            public long UpperLimitExecutionPrice;
            public long LowerLimitExecutionPrice;
            public long ReservedField5;
            public long ReservedField6;
        }
        #endregion structures

        #region variables

        /// <summary>
        /// Structure for LPPRangeBroadCast
        /// </summary>
        public SubStructure objSubStructure; 
        /// <summary>
        /// Header fields overwritten by each decoded message. They describe only the latest one.
        /// </summary>
        private Int32 mintMessageType;
        private Int32 mintReservedField;
        private Int32 mintReservedField1;
        /// <summary>
        /// Unsigned, unlike the rest of the header. Changing it to Int16 would turn values above
        /// 32767 negative.
        /// </summary>
        private UInt16 mintReservedField2;
        private Int16 mintHour;
        private Int16 mintMinute;
        private Int16 mintSeconds;
        private Int16 mintMiliSeconds;
        private Int16 mintReservedField3;
        private Int16 mintReservedField4;
        /// <summary>
        /// Count of LPP records that follow the header. Each record refills objSubStructure.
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

        //This Property Exposes method to Read and Write ReservedField4
        protected Int16 ReservedField4
        {
            get{ return this.mintReservedField4;}
            set{ this.mintReservedField4 = value;}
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
