namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// A participant (custodian) code of the currency or equity segment.
    /// </summary>
    public class CPCodeCurrency
    {
        public string ParticipantId { get; set; }
        public string ParticipantName { get; set; }
        public char ParticipantStatus { get; set; }
        public char DeleteFlag { get; set; }
        public string InfoDate { get; set; }
        /// <summary>The code a client's profile names, checked against the codes read.</summary>
        public string CPCodeCurrencyValue { get { return ParticipantId; } }
    }

    /// <summary>
    /// A participant (custodian) code of the derivative segment.
    /// </summary>
    public class CPCodeDerivative
    {
        public string ParticipantId { get; set; }
        public string ParticipantName { get; set; }
        public char ParticipantStatus { get; set; }
        public char DeleteFlag { get; set; }
        public string InfoDate { get; set; }
        /// <summary>The code a client's profile names, checked against the codes read.</summary>
        public string CPCodeDerivativeValue { get { return ParticipantId; } }
    }

    /// <summary>
    /// A participant (custodian) code of the commodity segment.
    /// </summary>
    public class CPCodeCommodity
    {
        public string ParticipantId { get; set; }
        public string ParticipantName { get; set; }
        public char ParticipantStatus { get; set; }
        public char DeleteFlag { get; set; }
        public string InfoDate { get; set; }
    }

    /// <summary>
    /// A participant (custodian) code of the EGR segment.
    /// </summary>
    public class CPCodeEGR
    {
        public string ParticipantId { get; set; }
        public string ParticipantName { get; set; }
        public char ParticipantStatus { get; set; }
        public char DeleteFlag { get; set; }
        public string InfoDate { get; set; }
    }
}
