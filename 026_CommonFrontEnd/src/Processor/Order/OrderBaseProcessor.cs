namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Order memory work shared by the order processors.
    /// </summary>
    public class OrderBaseProcessor
    {
    }
}
