/*
 * Holds a reply, derived from BaseTradeReply, that carries an exchange and market code, a record
 * count and two request counters. Each value sits in a private field behind a get/set property
 * that stores and returns it unchanged, with no checks between the values.
 */
using System.Diagnostics;
using System.Xml.Serialization;

namespace CommonFrontEnd.Model.Trade
{
    public class EndOfDownload : BaseTradeReply
    {
        /// <summary>
        /// Keeps the backing fields out of the debugger's variable view so only the properties
        /// show; _maxReqCount and _reqCount lack the attribute and appear twice.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _exchange;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _market;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _noofRecords;
        private ushort _maxReqCount;
        
        private ushort _reqCount;

        public ushort Exchange
        {
            get
            {
                return this._exchange;
            }
            set
            {
                this._exchange = value;
            }
        }

        public ushort Market
        {
            get
            {
                return this._market;
            }
            set
            {
                this._market = value;
            }
        }

        /// <summary>
        /// This is an int, unlike the ushort counters, so it can go above 65535 or below zero, and
        /// nothing here compares it with ReqCount or MaxReqCount.
        /// </summary>
        public int NoofRecords
        {
            get
            {
                return this._noofRecords;
            }
            set
            {
                this._noofRecords = value;
            }
        }

        public ushort MaxReqCount
        {
            get
            {
                return this._maxReqCount;
            }
            set
            {
                this._maxReqCount = value;
            }
        }
        public ushort ReqCount
        {
            get
            {
                return this._reqCount;
            }
            set
            {
                this._reqCount = value;
            }
        }
    }
}
