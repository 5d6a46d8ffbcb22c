/*
 * Carries an error's exchange, market, message tag, reason code and reason text as plain get/set
 * properties with no validation.
 */
namespace CommonFrontEnd.Model
{
    public class ErrorMessage
    {
        private ushort _Exchange;
        public ushort Exchange { get => _Exchange; set => _Exchange = value; }
        private ushort _Market;
        public ushort Market { get => _Market; set => _Market = value; }
        private uint _MessageTag;
        public uint MessageTag { get => _MessageTag; set => _MessageTag = value; }
        private ushort _ReasonCode;
        public ushort ReasonCode { get => _ReasonCode; set => _ReasonCode = value; }
        /// <summary>
        /// Stored separately from ReasonText; nothing here makes the two agree.
        /// </summary>
        private ushort _ReasonTextLength;
        public ushort ReasonTextLength { get => _ReasonTextLength; set => _ReasonTextLength = value; }
        private string _ReasonText;
        public string ReasonText { get => _ReasonText; set => _ReasonText = value; }
    }
}
