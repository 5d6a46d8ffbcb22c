using System.Windows;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// The bulk price change window of the classic pending order book, which the book closes
    /// along with itself. Nothing in the program opens it; it has no content of its own.
    /// </summary>
    public class BulkPriceChnage : Window
    {
    }
}
