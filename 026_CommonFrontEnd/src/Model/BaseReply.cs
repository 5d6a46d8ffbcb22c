/*
 * Plain data holder for the common fields of a reply: exchange and market ids, throttle figures, a
 * message tag, a timestamp split into parts, session bytes and a reply code with its text. Every
 * property reads and writes its own private field with no checks, so any value, including null
 * strings, is kept as given. LogonReply, LogOffReply and ChangePasswordReply derive from it and so
 * share this layout.
 */
namespace CommonFrontEnd.Model
{
    public class BaseReply
    {
        private ushort _Exchange;
        public ushort Exchange { get => _Exchange; set => _Exchange = value; }
        private ushort _Market;
        public ushort Market { get => _Market; set => _Market = value; }
        /// <summary>
        /// The throttle interval and message count are stored side by side; nothing here relates
        /// one to the other or limits either.
        /// </summary>
        private ulong _ThrottleTimeInterval;
        public ulong ThrottleTimeInterval { get => _ThrottleTimeInterval; set => _ThrottleTimeInterval = value; }
        private uint _MessageTag;
        public uint MessageTag { get => _MessageTag; set => _MessageTag = value; }
        private uint _ThrottleNoMsgs;
        public uint ThrottleNoMsgs { get => _ThrottleNoMsgs; set => _ThrottleNoMsgs = value; }
        /// <summary>
        /// Each part of the timestamp is a separate string, not a number or DateTime, so callers
        /// must join and parse the parts themselves to compare or order times.
        /// </summary>
        private string _Msecond;
        public string Msecond { get => _Msecond; set => _Msecond = value; }
        private string _Year;
        public string Year { get => _Year; set => _Year = value; }
        private string _Month;
        public string Month { get => _Month; set => _Month = value; }
        private string _Day;
        public string Day { get => _Day; set => _Day = value; }
        private string _Hour;
        public string Hour { get => _Hour; set => _Hour = value; }
        private string _Minute;
        public string Minute { get => _Minute; set => _Minute = value; }
        private string _Second;
        public string Second { get => _Second; set => _Second = value; }
        private byte _NoOfPartition;
        public byte NoOfPartition { get => _NoOfPartition; set => _NoOfPartition = value; }
        private byte _Filler;
        public byte Filler { get => _Filler; set => _Filler = value; }
        private byte _SessionMode;
        public byte SessionMode { get => _SessionMode; set => _SessionMode = value; }
        private byte _TradSesMode;
        public byte TradSesMode { get => _TradSesMode; set => _TradSesMode = value; }
        private string _Filler_c;
        public string Filler_c { get => _Filler_c; set => _Filler_c = value; }
        /// <summary>
        /// Signed short, so negative reply codes can be held alongside ReplyMsg.
        /// </summary>
        private short _ReplyCode;
        public short ReplyCode { get => _ReplyCode; set => _ReplyCode = value; }
        private string _ReplyMsg;
        public string ReplyMsg { get => _ReplyMsg; set => _ReplyMsg = value; }
    }
}
