/*
 * Abstract base for processors of a post-closing index broadcast. It keeps the message type,
 * sequence number, filler and index value behind protected properties, and each subclass's
 * MessageProcess must decode the bytes and set them.
 */
using System;

namespace DirectMessageController
{
    public abstract class PostClosingIndexBCastBase : IMessageProcessor
    {
        #region Private Members

        private Int32 mshMessageType;
        private Int16 mshSeqNo;
        private Int16 mshFiller;
        private Int32 mintIndexValue;

        #endregion

        #region Protected Properties

        protected int MessageType { get => mshMessageType; set => mshMessageType = value; }
        protected Int16 SequenceNo { get => mshSeqNo; set => mshSeqNo = value; }
        protected Int16 Filler { get => mshFiller; set => mshFiller = value; }
        protected Int32 IndexValue { get => mintIndexValue; set => mintIndexValue = value; }

        #endregion

       public abstract void MessageProcess(byte[] pobjBytes);
    }
}
