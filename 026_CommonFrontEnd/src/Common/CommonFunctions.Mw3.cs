using System.Windows;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// The location-changed commands hand in their window as a command parameter.
        /// </summary>
        public static void SetWindowsLocation(object window) => SetWindowsLocation(window as Window);
    }
}
