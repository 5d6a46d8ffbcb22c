using System.Windows;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>Stores the place of a window handed on as a command's parameter.</summary>
        public static void SetWindowsLocation(object window)
        {
            SetWindowsLocation(window as Window);
        }
    }
}
