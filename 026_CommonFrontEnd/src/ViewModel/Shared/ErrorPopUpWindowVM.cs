namespace CommonFrontEnd.ViewModel.Shared
{
    /// <summary>
    /// View model of the fading message popup (View.Order.ErrorPopUpWindow): its caption, its
    /// text and the kind of message (information, warning, error) it shows.
    /// </summary>
    public class ErrorPopUpWindowVM : BaseViewModel
    {
        private string title = string.Empty;
        public string Title
        {
            get { return title; }
            set { title = value; NotifyPropertyChanged(nameof(Title)); }
        }

        private string message = string.Empty;
        public string Message
        {
            get { return message; }
            set { message = value; NotifyPropertyChanged(nameof(Message)); }
        }

        private string messageType = string.Empty;
        public string MessageType
        {
            get { return messageType; }
            set { messageType = value; NotifyPropertyChanged(nameof(MessageType)); }
        }
    }
}
