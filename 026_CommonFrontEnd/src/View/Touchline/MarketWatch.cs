namespace CommonFrontEnd.View.Touchline
{
    /// <summary>
    /// The touchline market watch.
    /// </summary>
    public partial class MarketWatch : System.Windows.Controls.UserControl
    {
    }
}
