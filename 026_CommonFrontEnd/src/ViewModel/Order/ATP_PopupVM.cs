using System.Windows;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// View model of the ATP popup, the small order window whose orders carry the screen id
    /// ATP_WindowId: the order processor hands it the reply text of a refused order while the
    /// popup is open.
    /// </summary>
    public class ATP_PopupVM : BaseViewModel
    {
        private static ATP_PopupVM instance;

        /// <summary>The open ATP popup; null while none is shown.</summary>
        public static Window thisATP_Window;

        public static ATP_PopupVM GetInstance => instance ?? (instance = new ATP_PopupVM());

        private string errorMsg = string.Empty;
        public string ErrorMsg
        {
            get { return errorMsg; }
            set { errorMsg = value; NotifyPropertyChanged(nameof(ErrorMsg)); }
        }

        private bool isMsgVisible;
        /// <summary>Whether the popup shows its message line.</summary>
        public bool IsMsgVisible
        {
            get { return isMsgVisible; }
            set { isMsgVisible = value; NotifyPropertyChanged(nameof(IsMsgVisible)); }
        }

        /// <summary>
        /// Shows or hides the message line of the popup; hiding it also clears the text.
        /// </summary>
        public void DisplayMsgOnATP(bool show)
        {
            IsMsgVisible = show;
            if (!show)
                ErrorMsg = string.Empty;
        }
    }
}
