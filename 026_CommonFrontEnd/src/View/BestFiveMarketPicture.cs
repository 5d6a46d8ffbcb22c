namespace CommonFrontEnd.View
{
    /// <summary>
    /// The best five market picture of a scrip.
    /// </summary>
    public partial class BestFiveMarketPicture : System.Windows.Window
    {
    }
}
