using System;
using System.Windows;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Shows a message box from a processor, on the UI thread that owns the windows.
    /// </summary>
    public static class MessageBoxHelper
    {
        public static MessageBoxResult ShowMessageBox(string message, string caption, MessageBoxButton button)
        {
            Application application = Application.Current;
            if (application == null) return MessageBoxResult.None;
            return application.Dispatcher.Invoke(new Func<MessageBoxResult>(() => MessageBox.Show(message, caption, button)));
        }
    }
}
