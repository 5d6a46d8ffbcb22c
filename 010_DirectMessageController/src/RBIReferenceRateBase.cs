using System;

namespace DirectMessageController
{
    /// <summary>
    /// Summary description for RBIReferenceRateBase.
    /// </summary>
    public abstract class RBIReferenceRateBase : IMessageProcessor
    {

        #region structures 

        /// <summary>
        /// Sub structure for RBIReferenceRateBase
        /// </summary>
        public class SubStructure
        {
            /// <summary>
            /// Time and Date are kept as received text. No conversion is done here.
            /// </summary>
            public string Time;
            /// <summary>
            /// RBIReferenceRateBean maps only 600 to 603 to currency pairs. Other ids are logged
            /// there but still passed through.
            /// </summary>
            public int UnderlyingAssetID;
            /// <summary>
            /// Raw integer rate scaled by 10000 when sent. For example, 832500 is sent as 83.25.
            /// </summary>
            public int RBIRate;
            public short ReservedField1;
            public short ReservedField2;
            /// <summary>
            /// Not used by RBIReferenceRateBean. Only Time reaches the outgoing message.
            /// </summary>
            public string Date;
            public char ReservedField3;
        }
        #endregion structures

        #region variables

        /// <summary>
        /// Structure for RBIReferenceRate broadcast
        /// </summary>
        public SubStructure objSubStructure; 
        /// <summary>
        /// Header decoded by the subclass. Each message overwrites it.
        /// </summary>
        private Int32 mintMessageType;
        private Int32 mintReservedField;
        private Int32 mintReservedField1;
        /// <summary>
        /// Unsigned 16-bit field. Keep the type so values above 32767 are not read as negative.
        /// </summary>
        private UInt16 mintReservedField2;
        private Int16 mintHour;
        private Int16 mintMinute;
        private Int16 mintSeconds;
        private Int16 mintMiliSeconds;
        private Int16 mintReservedField3;
        private Int16 mintReservedField4;
        /// <summary>
        /// Records in this message. Each one refills the shared objSubStructure in turn.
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
