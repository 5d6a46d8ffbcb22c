using System;
using System.Windows;

namespace CommonFrontEnd.Processor.INST
{
    // The processor's notices of a registration or an upload that went through.
    public partial class INSTAuthenticationProcessor
    {
        /// <summary>Shows the message; true gives it the information icon.</summary>
        private static void PopUpWindow(string message, string title, bool information)
        {
            MessageBox.Show(message, title, MessageBoxButton.OK, information ? MessageBoxImage.Information : MessageBoxImage.None);
        }

        /// <summary>Shows the message with the icon of the given name (MessageBoxImage).</summary>
        private static void PopUpWindow(string message, string title, string icon)
        {
            MessageBoxImage image;
            if (!Enum.TryParse(icon, true, out image))
                image = MessageBoxImage.None;
            MessageBox.Show(message, title, MessageBoxButton.OK, image);
        }
    }
}
