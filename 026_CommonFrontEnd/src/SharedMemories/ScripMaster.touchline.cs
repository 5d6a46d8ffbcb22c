namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The instrument fields of an index master row that the touchline's indices watch reads:
    /// the instrument (an index), its indicative code, the decimal places of its rates, and the
    /// expiry and security id, which an index has none of.
    /// </summary>
    public partial class ScripMasterSybas
    {
        public int InstrumentId { get; set; }
        public string IndicativeScripCodeSyb { get; set; } = string.Empty;
        public int DecimalLocatorSyb { get; set; }
        public long ExpiryDate1Syb { get; set; }
        public long SecurityIDSyb { get; set; }
    }
}
