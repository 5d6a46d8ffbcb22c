/*
 * Turns the system's stock Windows Forms icons into WPF ImageSource objects through their native
 * handles, converting each one once, when the class is first touched, and not each time a box
 * opens.
 */
using System.Drawing;
using System.Windows;
using System.Windows.Interop;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The system icons a message box shows, one instance each: the boxes tell the sound to play by comparing
    /// their icon with these.
    /// </summary>
    public static class MessageBoxExIcons
    {
        /// <summary>
        /// Static fields initialise in the order written, before the class is first used; if any
        /// conversion throws, every later access to the class fails with a
        /// TypeInitializationException.
        /// </summary>
        public static readonly ImageSource Application = FromIcon(SystemIcons.Application);
        public static readonly ImageSource Asterisk = FromIcon(SystemIcons.Asterisk);
        public static readonly ImageSource Error = FromIcon(SystemIcons.Error);
        public static readonly ImageSource Exclamation = FromIcon(SystemIcons.Exclamation);
        public static readonly ImageSource Hand = FromIcon(SystemIcons.Hand);
        public static readonly ImageSource Information = FromIcon(SystemIcons.Information);
        public static readonly ImageSource Question = FromIcon(SystemIcons.Question);
        public static readonly ImageSource Shield = FromIcon(SystemIcons.Shield);
        public static readonly ImageSource Warning = FromIcon(SystemIcons.Warning);
        public static readonly ImageSource WinLogo = FromIcon(SystemIcons.WinLogo);

        private static ImageSource FromIcon(Icon icon)
        {
            // Int32Rect.Empty copies the whole icon and FromEmptyOptions keeps its native size,
            // without scaling.
            return Imaging.CreateBitmapSourceFromHIcon(icon.Handle, Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions());
        }
    }
}
