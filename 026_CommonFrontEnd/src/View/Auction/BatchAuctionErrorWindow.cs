namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// The errors of an auction batch.
    /// </summary>
    public partial class BatchAuctionErrorWindow : System.Windows.Window
    {
    }
}
