using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The other-terminal order window's state: the order chosen in it, the reply of the last
    /// request and whether the window takes input while a request is out.
    /// </summary>
    public class OtherTerminalVM : BaseViewModel
    {
        private static OtherTerminalVM _getInstance;
        public static OtherTerminalVM GetInstance => _getInstance ?? (_getInstance = new OtherTerminalVM());

        private bool _isEnableOtherTerminalScreen = true;
        public bool isEnableOtherTerminalScreen
        {
            get { return _isEnableOtherTerminalScreen; }
            set { _isEnableOtherTerminalScreen = value; NotifyPropertyChanged(); }
        }

        private string _txtReply;
        public string TxtReply
        {
            get { return _txtReply; }
            set { _txtReply = value; NotifyPropertyChanged(); }
        }

        private MainInstructionModel _selectedOtherTerminalRecord;
        public MainInstructionModel SelectedOtherTerminalRecord
        {
            get { return _selectedOtherTerminalRecord; }
            set { _selectedOtherTerminalRecord = value; NotifyPropertyChanged(); }
        }

        /// <summary>Clears the order chosen and the reply once the server has answered.</summary>
        public void ClearForm()
        {
            SelectedOtherTerminalRecord = null;
            TxtReply = string.Empty;
        }
    }
}
