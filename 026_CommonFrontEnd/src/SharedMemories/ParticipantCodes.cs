namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// A participant (custodian) code of the currency or equity segment.
    /// </summary>
    public class CPCodeCurrency
    {
    }

    /// <summary>
    /// A participant (custodian) code of the derivative segment.
    /// </summary>
    public class CPCodeDerivative
    {
    }

    /// <summary>
    /// A participant (custodian) code of the commodity segment.
    /// </summary>
    public class CPCodeCommodity
    {
    }

    /// <summary>
    /// A participant (custodian) code of the EGR segment.
    /// </summary>
    public class CPCodeEGR
    {
    }
}
