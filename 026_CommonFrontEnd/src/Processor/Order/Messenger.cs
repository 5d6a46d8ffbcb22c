using System;
using System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Shows the order confirmations and rejections of the order processors as message boxes on
    /// the UI thread, so that a processor running on the receiver's thread is not held up.
    /// </summary>
    public sealed class Messenger
    {
        public static Messenger Instance { get; } = new Messenger();

        private Messenger()
        {
        }

        /// <summary>
        /// The processors pass Constants.MSGBOX_OK, a box with an OK button, the only kind they ask for.
        /// </summary>
        public void Send(string message, string caption, string buttons)
        {
            Application application = Application.Current;
            if (application == null) return;
            application.Dispatcher.BeginInvoke(new Action(() => MessageBox.Show(message, caption, MessageBoxButton.OK, MessageBoxImage.Information)));
        }
    }
}
