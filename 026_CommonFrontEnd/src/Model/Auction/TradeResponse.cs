/*
 * Plain message classes for auction trade requests and replies. They do not derive from
 * BaseViewModel and raise no change notifications; they only store what is assigned.
 * AuctionBaseTradeRequest and AuctionBaseTradeReply each carry their own unsigned MessageTag and
 * share no base type. TradeResponse extends the reply side and AucTradeQueryRequest extends the
 * request side.
 */
using System;
using System.Diagnostics;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionBaseTradeRequest
    {
        private UInt32 _messageTag;

        public UInt32 MessageTag
        {
            get { return _messageTag; }
            set { _messageTag = value; }
        }
    }

    public class AuctionBaseTradeReply
    {
        private UInt32 _messageTag;

        public UInt32 MessageTag
        {
            get { return _messageTag; }
            set { _messageTag = value; }
        }
    }

    public class TradeResponse : AuctionBaseTradeReply
    {
        /// <summary>
        /// Hides the backing field from debugger variable windows so only the Exchange property is
        /// listed; the next three fields carry the same attribute.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private UInt16 _exchange;
        public UInt16 Exchange
        {
            get => _exchange;
            set => _exchange = value;
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private UInt16 _market;
        public UInt16 Market
        {
            get => _market;
            set => _market = value;
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Int16 _replyrode;
        public Int16 ReplyCode
        {
            get => _replyrode;
            set => _replyrode = value;
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private UInt16 _ApplTotalMsgCount;
        public UInt16 ApplTotalMsgCount
        {
            get => _ApplTotalMsgCount;
            set => _ApplTotalMsgCount = value;
        }

        private Int16 _Filler1;

        public Int16 Filler1
        {
            get { return _Filler1; }
            set { _Filler1 = value; }
        }

        private string _ReplyMsg;

        public string ReplyMsg
        {
            get { return _ReplyMsg; }
            set { _ReplyMsg = value; }
        }
    }

    public class AucTradeQueryRequest : AuctionBaseTradeRequest
    {
        /// <summary>
        /// This is separate from the inherited MessageTag, which stays unsigned; setting one does
        /// not change the other.
        /// </summary>
        private Int32 _msgTag_l;

        public Int32 MsgTag_l
        {
            get { return _msgTag_l; }
            set { _msgTag_l = value; }
        }
    }
}
