/*
 * Abstract base for processors of an index broadcast. It keeps one message's fields in private
 * storage that only subclasses can reach, through protected properties, and leaves MessageProcess
 * for each subclass to implement. Nothing here reads the byte buffer, so these values stay at
 * their type defaults until a subclass sets them: zero for the numbers, '\0' for the two Char
 * fields and null for Filler.
 */
using System;

namespace DirectMessageController
{
    public abstract class IndexBCastBase : IMessageProcessor
    {
        public abstract void MessageProcess(byte[] pobjBytes);

        #region Private Members

        private Int32 intMessageType;
        private Int16 mshSeqNo;
        private Int16 mshTradingSession;
        private Int32 intIndexValue;
        private Char gcHour;
        private Char gcMin;
        private string gsFiller;

        #endregion

        #region Protected Properties

        protected int MessageType { get => intMessageType; set => intMessageType = value; }
        protected Int16 SequenceNo { get => mshSeqNo; set => mshSeqNo = value; }
        protected Int16 TradingSession { get => mshTradingSession; set => mshTradingSession = value; }
        protected Int32 IndexValue { get => intIndexValue; set => intIndexValue = value; }
        protected Char Hour { get => gcHour; set => gcHour = value; }
        protected Char Minute { get => gcMin; set => gcMin = value; }
        protected String Filler { get => gsFiller; set => gsFiller = value; }

        #endregion
    }
}
