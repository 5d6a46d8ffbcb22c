namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Hands the replies of an order download to their processor.
    /// </summary>
    public class OrderPerResponseProcessor
    {
    }
}
