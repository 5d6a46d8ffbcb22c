namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The "do not show" settings window's view model: which confirmations the user chose not to
    /// see again.
    /// </summary>
    public class DoNotShowSettingVM : BaseViewModel
    {
        private static DoNotShowSettingVM _getInstance;
        public static DoNotShowSettingVM GetInstance => _getInstance ?? (_getInstance = new DoNotShowSettingVM());

        private bool _chkAutoRecall;
        /// <summary>The split auto-recall confirmation is not shown again.</summary>
        public bool ChkAutoRecall
        {
            get { return _chkAutoRecall; }
            set { _chkAutoRecall = value; NotifyPropertyChanged(); }
        }
    }
}
