using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The front end's own message box: a dialog over the front end's windows with a caption and
    /// the message; a question answers true when the user says Yes (or OK to a notice). It is
    /// shown on the thread that owns the windows, whichever thread asks.
    /// </summary>
    public class CustomMessageBoxVM : BaseViewModel
    {
        private static CustomMessageBoxVM instance;

        public static CustomMessageBoxVM GetInstance => instance ?? (instance = new CustomMessageBoxVM());

        /// <summary>
        /// A notice with a heading, the message and a closing note (a warning kind or a disclaimer).
        /// </summary>
        public void ShowDialog(string caption, string heading, string message, string note)
        {
            string text = string.Join(Environment.NewLine + Environment.NewLine,
                new[] { heading, message, note }.Where(part => !string.IsNullOrEmpty(part)));
            Show(text, caption, MessageBoxButton.OK, MessageBoxImage.Warning, null);
        }

        /// <summary>
        /// The institution terminal's question or notice: Yes/No when the buttons ask for it, else OK.
        /// </summary>
        public bool INSTShowDialog(string message, string caption, string buttons)
        {
            bool question = buttons == Constants_CFE.ButtonYesNo;
            MessageBoxResult result = Show(message, caption, question ? MessageBoxButton.YesNo : MessageBoxButton.OK,
                question ? MessageBoxImage.Question : MessageBoxImage.Information, null);
            return result == MessageBoxResult.Yes || result == MessageBoxResult.OK;
        }

        public void NoticeShowDialog(string message, string caption, string messageType)
        {
            Show(message, caption, MessageBoxButton.OK, messageType == CustomMessageBoxHealper.MessageType.Warning ? MessageBoxImage.Warning : MessageBoxImage.Information, null);
        }

        /// <summary>
        /// The question of the client/participant code check, over the order screen that asked.
        /// </summary>
        public bool CPShowMessageDialog(string message, string category, string screenName)
        {
            return Show(message, category, MessageBoxButton.YesNo, MessageBoxImage.Question, screenName) == MessageBoxResult.Yes;
        }

        private static MessageBoxResult Show(string message, string caption, MessageBoxButton buttons, MessageBoxImage image, string ownerName)
        {
            Application application = Application.Current;
            if (application == null) return MessageBoxResult.None;
            return application.Dispatcher.Invoke(new Func<MessageBoxResult>(() =>
            {
                Window owner = application.Windows.OfType<Window>().FirstOrDefault(window => window.IsVisible && window.Name == ownerName)
                    ?? application.MainWindow;
                return owner != null && owner.IsVisible
                    ? MessageBox.Show(owner, message, caption, buttons, image)
                    : MessageBox.Show(message, caption, buttons, image);
            }));
        }
    }
}
