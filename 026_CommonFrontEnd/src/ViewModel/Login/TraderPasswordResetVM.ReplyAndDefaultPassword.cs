namespace CommonFrontEnd.ViewModel.Login
{
    // The reply after a trader's password change and whether the default password may still be
    // changed ("True" or "False"), as the institution processor reads them.
    public partial class TraderPasswordResetVM
    {
        private static string _btnChangeDefaultPasswordEnabled = true.ToString();
        public static string btnChangeDefaultPasswordEnabled
        {
            get { return _btnChangeDefaultPasswordEnabled; }
            set { _btnChangeDefaultPasswordEnabled = value; NotifyStaticPropertyChanged(); }
        }

        private static string _txtReply;
        public static string txtReply
        {
            get { return _txtReply; }
            set { _txtReply = value; NotifyStaticPropertyChanged(); }
        }
    }
}
