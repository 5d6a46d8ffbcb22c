using System;
using System.Windows;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Shows the order processors' confirmations and rejections to the user: the processors run off the
    /// window thread, so the message box is shown through the application's dispatcher.
    /// </summary>
    public sealed class Messenger
    {
        public static Messenger Instance { get; } = new Messenger();

        private Messenger()
        {
        }

        public void Send(string text, string caption, string buttons)
        {
            var dispatcher = Application.Current?.Dispatcher;
            if (dispatcher == null)
                return;
            dispatcher.BeginInvoke(new Action(() => MessageBox.Show(text, caption, MessageBoxButton.OK)));
        }
    }
}
