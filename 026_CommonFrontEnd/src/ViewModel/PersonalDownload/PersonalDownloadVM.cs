using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.INST;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The personal download window's labels (PersonalDownload) and the institution's personal
    /// download, which asks the gateway for the members and the dealers of the login.
    /// </summary>
    public class PersonalDownloadVM : BaseViewModel
    {
        private static PersonalDownloadVM _getInstance;
        public static PersonalDownloadVM GetInstance => _getInstance ?? (_getInstance = new PersonalDownloadVM());

        protected PersonalDownloadVM()
        {
        }

        private string _welcomeMsg;
        /// <summary>The kind of user the download is for.</summary>
        public string WelcomeMsg
        {
            get { return _welcomeMsg; }
            set { _welcomeMsg = value; NotifyPropertyChanged(); }
        }

        private string _isInstTerminal;
        public string IsInstTerminal
        {
            get { return _isInstTerminal; }
            set { _isInstTerminal = value; NotifyPropertyChanged(); }
        }

        private string _isTWSTerminal;
        public string IsTWSTerminal
        {
            get { return _isTWSTerminal; }
            set { _isTWSTerminal = value; NotifyPropertyChanged(); }
        }

        private int _memberListCount;
        /// <summary>The members (traders) downloaded so far.</summary>
        public int MemberListCount
        {
            get { return _memberListCount; }
            set { _memberListCount = value; NotifyPropertyChanged(); }
        }

        private int _dealerListCount;
        /// <summary>The dealers downloaded so far.</summary>
        public int DealerListCount
        {
            get { return _dealerListCount; }
            set { _dealerListCount = value; NotifyPropertyChanged(); }
        }

        private int _parentListCount;
        /// <summary>The parent instructions downloaded so far.</summary>
        public int ParentListCount
        {
            get { return _parentListCount; }
            set { _parentListCount = value; NotifyPropertyChanged(); }
        }

        private int _splitListCount;
        /// <summary>The split instructions downloaded so far.</summary>
        public int SplitListCount
        {
            get { return _splitListCount; }
            set { _splitListCount = value; NotifyPropertyChanged(); }
        }

        /// <summary>Sends the member and the dealer download requests of the institution login.</summary>
        public static void PrcoessInstPersonalDownload()
        {
            INSTAuthenticationProcessor.ProcessRequest(new EINSTPersonalDownloadMemberRequest());
            INSTAuthenticationProcessor.ProcessPersonalDownloadRequest(new EINSTPersonalDownloadRequest());
        }
    }

    /// <summary>The same labels, as the institution processor names them.</summary>
    public class PersonalDLoadLabels : PersonalDownloadVM
    {
    }
}
