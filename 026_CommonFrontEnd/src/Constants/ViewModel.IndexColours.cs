using System.Windows.Media;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The colours of the Sensex and Bankex values on the main window: white when up, red when down,
    /// transparent when there is no indicative close.
    /// </summary>
    public static partial class UIInterations
    {
        public static Brush GetWhiteForGroundColor => Brushes.White;
        public static Brush GetRedFontColor => Brushes.Red;
        public static Brush GetTrastarentForGroundColor => Brushes.Transparent;
    }
}
