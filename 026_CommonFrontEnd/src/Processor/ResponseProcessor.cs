namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Hands a gateway reply to its processor.
    /// </summary>
    public class ResponseProcessor
    {
    }
}
