using System;

namespace DirectMessageController
{
    /// <summary>
    /// Summary description for SensexFutureBCastBase.
    /// </summary>
    public abstract class SensexFutureBCastBase : IMessageProcessor
    {
        #region structures 

        /// <summary>
        /// Sub structure for SensexFutureBase
        /// </summary>
        public class SensexFutureDetail
        {
            /// <summary>
            /// Each message's values overwrite these fields in the single shared
            /// objSensexFutureDetail, so the object describes only the last record read.
            /// </summary>
            public Int32 SeriesId;
            public Int32 LastTradedValue;
            public Int32 Difference;
            public string ProductCode;
            public char Flag;
            public string Filler;
        }
        #endregion structures
        #region variables

        public SensexFutureDetail objSensexFutureDetail;
        private Int32 mintMessageType;
        /// <summary>
        /// 16-bit counter. A sequence above 32767 cannot be held without overflow to negative.
        /// </summary>
        private Int16 mintSequenceNo;
        /// <summary>
        /// Number of detail records in the current message. Zero means no detail fields are
        /// refreshed.
        /// </summary>
        private Int16 mintNoOfRecs;

        #endregion variables 

        #region abstract Methods
        //Reads the Broadcast Messages and process it.. 
        // IMessageProcessor.MesssageProcess()
        public abstract void MessageProcess(byte[] pobjBytes);
       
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

        #endregion properties  
    }
}
