/*
 * The constructor calls Load, which reads each key through Read, so a missing key shows as empty.
 * ResetSettings reloads the same way and drops unsaved edits. Save checks the server and the port
 * before it changes anything. It then takes the password from the view, writes every key, saves
 * the settings file once and reports the result in ReplyText. The password is never written to the
 * file.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Profiling;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// View model of the e-mail profiling page of the settings window: the mail server, its
    /// port and secure connection, the sender's account and the addresses mail goes to, kept in
    /// the main settings file. The password is read from the page's
    /// password box (which binds no value) and kept for the session only.
    /// </summary>
    public class EmailProfilingVM : BaseViewModel
    {
        private const string EmailSection = "EmailProfiling";

        private readonly EmailProfiling view;

        /// <summary>
        /// Static, so it outlives this view model. It is set only by a Save that passes the check,
        /// and it stays empty until then.
        /// </summary>
        public static string Password { get; private set; } = string.Empty;

        private string smtpServer;
        public string SmtpServer { get { return smtpServer; } set { smtpServer = value; NotifyPropertyChanged(nameof(SmtpServer)); } }

        private string smtpPort;
        public string SmtpPort { get { return smtpPort; } set { smtpPort = value; NotifyPropertyChanged(nameof(SmtpPort)); } }

        private bool enableSsl;
        public bool EnableSsl { get { return enableSsl; } set { enableSsl = value; NotifyPropertyChanged(nameof(EnableSsl)); } }

        private string userName;
        public string UserName { get { return userName; } set { userName = value; NotifyPropertyChanged(nameof(UserName)); } }

        private string fromAddress;
        public string FromAddress { get { return fromAddress; } set { fromAddress = value; NotifyPropertyChanged(nameof(FromAddress)); } }

        private string toAddress;
        public string ToAddress { get { return toAddress; } set { toAddress = value; NotifyPropertyChanged(nameof(ToAddress)); } }

        private string ccAddress;
        public string CcAddress { get { return ccAddress; } set { ccAddress = value; NotifyPropertyChanged(nameof(CcAddress)); } }

        private string replyText = string.Empty;
        public string ReplyText { get { return replyText; } set { replyText = value; NotifyPropertyChanged(nameof(ReplyText)); } }

        private RelayCommand saveSettings;
        public RelayCommand SaveSettings => saveSettings ?? (saveSettings = new RelayCommand(o => Save()));

        private RelayCommand resetSettings;
        public RelayCommand ResetSettings => resetSettings ?? (resetSettings = new RelayCommand(o => Load()));

        public EmailProfilingVM(EmailProfiling view)
        {
            this.view = view;
            Load();
        }

        private void Load()
        {
            SmtpServer = Read("SmtpServer");
            SmtpPort = Read("SmtpPort");
            // Only the exact text "True" turns the secure connection on.
            EnableSsl = Read("EnableSsl") == bool.TrueString;
            UserName = Read("UserName");
            FromAddress = Read("FromAddress");
            ToAddress = Read("ToAddress");
            CcAddress = Read("CcAddress");
            // A load or reset clears any earlier status message.
            ReplyText = string.Empty;
        }

        private void Save()
        {
            int port;
            // For example, a port of "25" passes, while "0", "-1", "abc" or an empty port fails. A
            // failing Save leaves both the file and Password unchanged.
            if (string.IsNullOrWhiteSpace(SmtpServer) || !int.TryParse(SmtpPort, out port) || port <= 0)
            {
                ReplyText = "Enter the mail server and its port.";
                return;
            }
            // Without the view or its password box, the previous Password is kept.
            if (view?.pwdPassword != null)
                Password = view.pwdPassword.Password;
            Write("SmtpServer", SmtpServer);
            Write("SmtpPort", SmtpPort);
            Write("EnableSsl", EnableSsl.ToString());
            Write("UserName", UserName);
            Write("FromAddress", FromAddress);
            Write("ToAddress", ToAddress);
            Write("CcAddress", CcAddress);
            // The file is written once, after every key has been set.
            MainWindowVM.parser.SaveSettings();
            ReplyText = "E-mail settings saved.";
        }

        /// <summary>
        /// A missing key reads as empty, never null.
        /// </summary>
        private static string Read(string key) => MainWindowVM.parser.GetSetting(EmailSection, key) ?? string.Empty;

        /// <summary>
        /// A null value is stored as empty text.
        /// </summary>
        private static void Write(string key, string value) => MainWindowVM.parser.AddSetting(EmailSection, key, value ?? string.Empty);
    }
}
