using System;
using System.Windows;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Shared;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Shows a message that needs no answer in the fading popup (ErrorPopUpWindow), which closes
    /// itself a few seconds later. The order processors call it off the window thread, so the
    /// popup is opened through the application's dispatcher.
    /// </summary>
    public sealed class Toast
    {
        public static Toast PopUp { get; } = new Toast();

        private Toast()
        {
        }

        public void ShowMsg(string message, string title, string messageType)
        {
            var dispatcher = Application.Current?.Dispatcher;
            if (dispatcher == null)
                return;
            dispatcher.BeginInvoke(new Action(() =>
            {
                ErrorPopUpWindow popup = new ErrorPopUpWindow();
                ErrorPopUpWindowVM model = (ErrorPopUpWindowVM)popup.DataContext;
                model.Title = title;
                model.Message = message;
                model.MessageType = messageType;
                popup.Show();
            }));
        }
    }
}
