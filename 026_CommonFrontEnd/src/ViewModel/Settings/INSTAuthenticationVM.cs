/*
 * Backs the instruction-file settings window: it copies the stored settings from the processor's
 * shared model into bindable properties, lets the user edit them, then validates them and sends a
 * save request. The constructor runs LoadSettings and then UpdateSftpControls. The save command
 * fills a new model on the processor, builds an EInstitutionSettingsRequest from the same values,
 * hands it to a new processor and hides the window. Radio-button and enable flags are static, so
 * every instance and the singleton share them and raise NotifyStaticPropertyChanged. Text-changed
 * commands trim characters from the typed fields. Most choices are stored as short codes 1 or 2.
 */
using System;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.INST;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Speech.Synthesis;
using System.Windows.Controls;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model;
using System.Dynamic;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.View.Settings;

namespace CommonFrontEnd.ViewModel.Settings
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using Environment = MarketWatch.Shared.SessionData;
    class INSTAuthenticationVM : BaseViewModel
    {

        #region Declaration
        /// <summary>
        /// Singleton slot filled lazily by GetInstance; the constructor is public, so instances
        /// created directly are not stored here.
        /// </summary>
        public static INSTAuthenticationVM instance;
        private string _instructionFilePath;
        private string _remotePath;
        private string _outputFilePath;
        private string _portNumber;
        private string _autoRecallTimer;
        private string _username;
        private bool _brokerMaster;
        private string _password;
        private string _textIPAdress;
        private string _sftpTime;
        private string _ipAddress;
        private string _time;
        private string _instFileTime;
        private string _parentUploadSetting;
        /// <summary>
        /// These flags are static, so their values outlive any one view model and are shared by all
        /// instances.
        /// </summary>
        private static bool _loginDiff30Mins;
        private static bool _loginDiff1Hour;
        private string _dealerIdSelection;
        private static bool _dealerNameRadioBtn;
        private static bool _dealerIdRadioBtn;
        private string _visibleShowPasswordText;
        private string _visibleShowPasswordVisibility;
        private string _showInstFileVisibility;
        private string _lectorShowImage;
        private bool _ctrEnable;
        private string _userId;
        private static bool _browseFile;
        private bool _uploadFromPath;
        private RelayCommand _saveCommand;
        private RelayCommand _portNumberChangedCommand;
        private RelayCommand _ipAddressChangedCommand;
        private RelayCommand _remotePathChangedCommand;
        private RelayCommand _outputPathChangedCommand;
        private RelayCommand _closeOnEscapeCommand;
        private RelayCommand _escapeCommand;
        private RelayCommand _showPasswordCommand;
        private RelayCommand _autoRecallTimerChangedCommand;


        /// <summary>
        /// Evaluated once when the view model is built and holds the first open InstFileSettings
        /// window at that moment, or null if none is open.
        /// </summary>
        private InstFileSettings _settingsWindow = Application.Current.Windows.OfType<InstFileSettings>().FirstOrDefault();
        /// <summary>
        /// Static so that the instance method HideSettingsWindow and the static CloseSettingsWindow
        /// share the same window reference; each of them re-reads it from the open windows before
        /// use.
        /// </summary>
        private static InstFileSettings _instFileSettingsWindow = null;

        /// <summary>
        /// Replaced by a new processor on every successful save rather than reused.
        /// </summary>
        INSTAuthenticationProcessor _processor = null;
        private bool _incrementalSftp = true;
        public bool IncrementalSftp { get { return _incrementalSftp; } set { _incrementalSftp = value; NotifyPropertyChanged("IncrementalSftp"); } }

        #endregion

        #region Public Property

        /// <summary>
        /// Creates the instance on first access, which runs LoadSettings, and returns the same
        /// object after that.
        /// </summary>
        public static INSTAuthenticationVM GetInstance
        {
            get
            {
                if (instance == null)
                {
                    instance = new INSTAuthenticationVM();
                }
                return instance;
            }
        }

        /// <summary>
        /// These setters raise no change notification, so values assigned from code, such as the
        /// path with quotes stripped in SaveSettings, are not pushed back to bound controls.
        /// </summary>
        public string InstructionFilePath { get { return _instructionFilePath; } set { _instructionFilePath = value; } }

        public string RemotePath { get { return _remotePath; } set { _remotePath = value; } }

        public string OutputFilePath { get { return _outputFilePath; } set { _outputFilePath = value; } }

        public string PortNumber { get { return _portNumber; } set { _portNumber = value; NotifyPropertyChanged("PortNumber"); } }


        /// <summary>
        /// The setter turns a trailing run of non-digits into a single 0, so "12ab" becomes "120";
        /// non-digits before the last digit are kept.
        /// </summary>
        public string AutoRecallTimer { get { return _autoRecallTimer; } set { _autoRecallTimer = value; _autoRecallTimer = Regex.Replace(_autoRecallTimer, @"[^0-9]+$", "0"); NotifyPropertyChanged("AutoRecallTimer"); } }

        public string Username { get { return _username; } set { _username = value; } }

        private bool _sftpCheckBox = false;
        public bool SftpCheckBox { get { return _sftpCheckBox; } set { _sftpCheckBox = value; NotifyPropertyChanged("SftpCheckBox"); } }

        public bool BrokerMaster { get { return _brokerMaster; } set { _brokerMaster = value; NotifyPropertyChanged("BrokerMaster"); } }

        public string Password { get { return _password; } set { _password = value; NotifyPropertyChanged("Password"); } }

        private bool _isInst = true;
        /// <summary>
        /// Defaults to true; UpdateCtrEnable copies this value into CtrEnable.
        /// </summary>
        public bool IsISNT { get { return _isInst; } set { _isInst = value; } }


        public string TextIPAdress { get { return _textIPAdress; } set { _textIPAdress = value; NotifyPropertyChanged("TextIPAdress"); } }


        public string sftpTime { get { return _sftpTime; } set { _sftpTime = value; NotifyPropertyChanged("sftpTime"); } }

        public string IPAddress { get { return _ipAddress; } set { _ipAddress = value; NotifyPropertyChanged("IPAddress"); } }

        public string Time { get { return _time; } set { _time = value; NotifyPropertyChanged("Time"); } }

        public string INSTFileTime { get { return _instFileTime; } set { _instFileTime = value; NotifyPropertyChanged("INSTFileTime"); } }

        public String ParentUploadSetting { get { return _parentUploadSetting; } set { _parentUploadSetting = value; } }

        public static bool Logindiff30mins { get { return _loginDiff30Mins; } set { _loginDiff30Mins = value; NotifyStaticPropertyChanged("Logindiff30mins"); } }

        public static bool Logindiff1Hour { get { return _loginDiff1Hour; } set { _loginDiff1Hour = value; NotifyStaticPropertyChanged("Logindiff1Hour"); } }

        public string DealerIdSelection { get { return _dealerIdSelection; } set { _dealerIdSelection = value; NotifyPropertyChanged("DealerIdSelection"); } }

        public static bool DealerNameRadioBtn { get { return _dealerNameRadioBtn; } set { _dealerNameRadioBtn = value; NotifyStaticPropertyChanged("DealerNameRadioBtn"); } }

        public static bool DealerIDRadioBtn { get { return _dealerIdRadioBtn; } set { _dealerIdRadioBtn = value; NotifyStaticPropertyChanged("DealerIDRadioBtn"); } }

        public string txtVisibleShowPasswordbox { get { return _visibleShowPasswordText; } set { _visibleShowPasswordText = value; NotifyPropertyChanged("txtVisibleShowPasswordbox"); } }

        public string txtVisibleShowPasswordboxVisibility { get { return _visibleShowPasswordVisibility; } set { _visibleShowPasswordVisibility = value; NotifyPropertyChanged("txtVisibleShowPasswordboxVisibility"); } }

        public string txtShowINSTFileVisi { get { return _showInstFileVisibility; } set { _showInstFileVisibility = value; NotifyPropertyChanged("txtShowINSTFileVisi"); } }
        private bool _isShowPwdLectorModeEnabled = false;
        public bool IsShowPwdLectorModeEnabled { get { return _isShowPwdLectorModeEnabled; } set { _isShowPwdLectorModeEnabled = value; NotifyPropertyChanged("IsShowPwdLectorModeEnabled"); } }


        public string LectorShowImage { get { return _lectorShowImage; } set { _lectorShowImage = value; NotifyPropertyChanged("LectorShowImage"); } }

        public bool CtrEnable { get { return _ctrEnable; } set { _ctrEnable = value; NotifyPropertyChanged("CtrEnable"); } }
        public string UserId { get { return _userId; } set { _userId = value; NotifyPropertyChanged("UserId"); } }

        /// <summary>
        /// Enable flags for the SFTP-related controls, all driven together by UpdateSftpControls
        /// from SftpCheckBox.
        /// </summary>
        public static bool txtLoginFile { get { return _txtLoginFile; } set { _txtLoginFile = value; NotifyStaticPropertyChanged("txtLoginFile"); } }
        public static bool txtSftpLogin { get { return _txtSftpLogin; } set { _txtSftpLogin = value; NotifyStaticPropertyChanged("txtSftpLogin"); } }
        public static bool txtUser { get { return _txtUser; } set { _txtUser = value; NotifyStaticPropertyChanged("txtUser"); } }
        public static bool txtpassword { get { return _txtPassword; } set { _txtPassword = value; NotifyStaticPropertyChanged("txtpassword"); } }
        public static bool LectorImage { get { return _lectorImage; } set { _lectorImage = value; NotifyStaticPropertyChanged("LectorImage"); } }
        public static bool txtremotepath { get { return _txtRemotePath; } set { _txtRemotePath = value; NotifyStaticPropertyChanged("txtremotepath"); } }
        /// <summary>
        /// These start as true, but the constructor calls UpdateSftpControls while SftpCheckBox is
        /// still false, so all six become false before the view sees them.
        /// </summary>
        private static bool _txtLoginFile = true;
        private static bool _txtSftpLogin = true;
        private static bool _txtUser = true;
        private static bool _txtPassword = true;
        private static bool _lectorImage = true;
        private static bool _txtRemotePath = true;

        public static bool BrowseFile { get { return _browseFile; } set { _browseFile = value; NotifyStaticPropertyChanged(nameof(BrowseFile)); } }
        public bool UploadFromPath { get { return _uploadFromPath; } set { _uploadFromPath = value; NotifyPropertyChanged(nameof(UploadFromPath)); } }

        #endregion

        #region Ctor

        /// <summary>
        /// Sets the locked password icon first, then loads the saved settings, then derives the
        /// SFTP control flags; the order matters because UpdateSftpControls reads SftpCheckBox.
        /// </summary>
        public INSTAuthenticationVM()
        {
            LectorShowImage = AppConstants.ShowPasswordLocker;
            LoadSettings();
            UpdateSftpControls();
        }
        #endregion

        #region Command Properties
        /// <summary>
        /// Each command property builds its RelayCommand on first access and returns the cached
        /// object after that, so bindings always get the same command.
        /// </summary>
        public RelayCommand btnSave_Click
        {
            get
            {
                return _saveCommand ?? (_saveCommand = new RelayCommand(SaveSettings));
            }
        }
        public RelayCommand TxtPortNumber_TextChanged
        {
            get
            {
                return _portNumberChangedCommand ?? (_portNumberChangedCommand = new RelayCommand(OnPortNumberChanged));
            }
        }
        public RelayCommand TextIPAdress_TextChanged
        {
            get
            {
                return _ipAddressChangedCommand ?? (_ipAddressChangedCommand = new RelayCommand(OnIPAddressChanged));
            }
        }
        public RelayCommand TextRemotePath_TextChanged
        {
            get
            {
                return _remotePathChangedCommand ?? (_remotePathChangedCommand = new RelayCommand(OnRemotePathChanged));
            }
        }
        public RelayCommand TextOutputFilePath_TextChanged
        {
            get
            {
                return _outputPathChangedCommand ?? (_outputPathChangedCommand = new RelayCommand(OnOutputFilePathChanged));
            }
        }
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // Routes to the static CloseSettingsWindow, which closes the window instead of
                // hiding it as ShortCut_Escape does.
                return _closeOnEscapeCommand ?? (_closeOnEscapeCommand = new RelayCommand(a => INSTAuthenticationVM.CloseSettingsWindow(a)));
            }
        }

        public RelayCommand ShortCut_Escape
        {
            get
            {
                return _escapeCommand ?? (_escapeCommand = new RelayCommand(HideSettingsWindow));
            }
        }
        public RelayCommand CmdShowPwdLector
        {
            get
            {
                return _showPasswordCommand ?? (_showPasswordCommand = new RelayCommand(TogglePasswordVisibility));
            }
        }

        public RelayCommand TxtAutoRecallTimer_TextChanged
        {
            get
            {
                return _autoRecallTimerChangedCommand ?? (_autoRecallTimerChangedCommand = new RelayCommand(OnAutoRecallTimerChanged));
            }
        }

        /// <summary>
        /// Removes a trailing run of non-digits and writes the result back through the setter.
        /// Because the setter has already replaced that run with 0 when the text arrived, the text
        /// usually has nothing left to strip here.
        /// </summary>
        private void OnAutoRecallTimerChanged(object a)
        {
            if (AutoRecallTimer != null)
            {
                AutoRecallTimer = Regex.Replace(AutoRecallTimer, @"[^0-9]+$", "");
            }
        }


        #endregion

        #region Method Logic


        /// <summary>
        /// Fills the editable properties from INSTAuthenticationProcessor.iNSTFilesettingsModel.
        /// Any exception is logged with -1 and the properties set before it keep their values.
        /// </summary>
        public void LoadSettings()
        {
            try
            {
                InstructionFilePath = INSTAuthenticationProcessor.iNSTFilesettingsModel.InputFilePath;
                OutputFilePath = INSTAuthenticationProcessor.iNSTFilesettingsModel.OutputFilePath;


                INSTFileTime = INSTAuthenticationProcessor.iNSTFilesettingsModel.AutoReportGenIntervalTime.ToString();
                // Code 1 selects the 30-minute option and code 2 the 1-hour option; any other code
                // leaves both static flags as they were.
                if (INSTFileTime == "1")
                {
                    Logindiff30mins = true;
                    Logindiff1Hour = false;
                }
                else if (INSTFileTime == "2")
                {
                    Logindiff30mins = false;
                    Logindiff1Hour = true;
                }

                //DealerReference
                DealerIdSelection = INSTAuthenticationProcessor.iNSTFilesettingsModel.DealerReferenceID.ToString();
                // Code 1 selects dealer name and code 2 dealer ID; other codes leave both radio
                // flags unchanged.
                if (DealerIdSelection == "1")
                {
                    DealerNameRadioBtn = true;
                    DealerIDRadioBtn = false;
                }
                else if (DealerIdSelection == "2")
                {
                    DealerNameRadioBtn = false;
                    DealerIDRadioBtn = true;
                }

                //Parent Setting 
                ParentUploadSetting = INSTAuthenticationProcessor.iNSTFilesettingsModel.ParentFileUploadMethod.ToString();
                // A null upload method falls back to "1", which selects BrowseFile.
                if (ParentUploadSetting == null)
                {
                    ParentUploadSetting = "1";
                }
                // Only one flag is set here: "1" turns BrowseFile on and any other text turns
                // UploadFromPath on. The other flag is never cleared, so it keeps its earlier
                // value.
                if (ParentUploadSetting == "1")
                {
                    BrowseFile = true;
                }
                else
                {
                    UploadFromPath = true;
                }


                // Falls back to 5 when the stored timer's text is empty; the value still passes
                // through the setter's trailing non-digit rule.
                AutoRecallTimer = INSTAuthenticationProcessor.iNSTFilesettingsModel.AutoRecallTimer.ToString() == "" ? "5" : INSTAuthenticationProcessor.iNSTFilesettingsModel.AutoRecallTimer.ToString();



                short BrokerMasterUpload = INSTAuthenticationProcessor.iNSTFilesettingsModel.BrokerMasterDailyUpload;
                // Only code 1 means daily upload; 2 or any other code unchecks BrokerMaster.
                if (BrokerMasterUpload == 1)
                {
                    BrokerMaster = true;
                }
                else
                {
                    BrokerMaster = false;
                }

            }
            catch (Exception o)
            {
                ExceptionUtility.LogError(o, -1);
            }





        }

        /// <summary>
        /// Mirrors IsISNT into CtrEnable; with IsISNT at its default of true, CtrEnable becomes
        /// true.
        /// </summary>
        public void UpdateCtrEnable()
        {
            try
            {
                if (IsISNT)
                {
                    CtrEnable = true;
                }
                else
                {
                    CtrEnable = false;
                }

            }
            catch (Exception o)
            {
                ExceptionUtility.LogError(o, -1);
            }
        }
        /// <summary>
        /// Expects an InstFileSettings window to be open: it dereferences the found window without
        /// a null check. It hides the window, so the same window object can be shown again. It
        /// first re-enables and activates the owner window that was disabled while settings were
        /// shown, removes the window's name from the shared window dictionary, and then returns
        /// focus to the main window.
        /// </summary>
        private void HideSettingsWindow(object a)
        {
            _instFileSettingsWindow = System.Windows.Application.Current.Windows.OfType<InstFileSettings>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(_instFileSettingsWindow);
            if (_instFileSettingsWindow.Owner != null)
            {
                _instFileSettingsWindow.Owner.IsEnabled = true;
                _instFileSettingsWindow.Owner.Focus();
                _instFileSettingsWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(_instFileSettingsWindow?.Name);
            _instFileSettingsWindow.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Adds shiftKey to every byte in place. A sum outside 0–255 makes Convert.ToByte throw
        /// OverflowException, and bytes before that index stay changed; for example, 250 with shift
        /// 10 gives 260 and throws.
        /// </summary>
        public void DecryptBytes(byte[] bytes, int shiftKey)
        {
            for (int i = 0; i < bytes.Length; i++)
            {
                int encval = Convert.ToInt32(bytes[i]) + shiftKey;
                bytes[i] = Convert.ToByte(encval);
            }
        }

        /// <summary>
        /// Sets all six static enable flags to the SftpCheckBox value, so the SFTP fields are
        /// enabled or disabled together.
        /// </summary>
        internal void UpdateSftpControls()
        {
            if (SftpCheckBox == true)
            {
                txtLoginFile = true;
                txtSftpLogin = true;
                txtUser = true;
                txtpassword = true;
                LectorImage = true;
                txtremotepath = true;
            }
            else
            {
                txtLoginFile = false;
                txtSftpLogin = false;
                txtUser = false;
                txtpassword = false;
                LectorImage = false;
                txtremotepath = false;
            }
        }
    

        private static void ShowSavedMessage()
        {
            System.Windows.MessageBox.Show("Login structure saved successfully.", "Kindly wait a minute to view the diffrent", MessageBoxButton.OK);
        }

        /// <summary>
        /// Validates the fields in order: input path, output path, then timer. The first failure
        /// shows a message and returns without sending anything and without hiding the window.
        /// Values are written to dummyiNSTFilesettingsModel as they pass, so an early return leaves
        /// that model partly filled.
        /// </summary>
        private void SaveSettings(object a)
        {
            if (InstructionFilePath != null)
            {
                // Removes every double quote, for example a path pasted as a quoted string, before
                // the emptiness check.
                InstructionFilePath = Regex.Replace(InstructionFilePath, "\"", "");
            }
            if (OutputFilePath == null)
            {
                // Turns null into an empty string so the IsNullOrEmpty check below reports a
                // missing output folder.
                OutputFilePath = string.Empty;
            }

            // A fresh model is created on each save, so no value from an earlier attempt carries
            // over.
            INSTAuthenticationProcessor.dummyiNSTFilesettingsModel = new INSTFilesettingsModel();
            if (!string.IsNullOrEmpty(InstructionFilePath))
            {
                INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.InputFilePath = InstructionFilePath;
            }
            else
            {
                MessageBox.Show("Kindly enter input file path field", "Kindly enter value", MessageBoxButton.OK);
                return;
            }
            if (!string.IsNullOrEmpty(OutputFilePath))
            {
                INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.OutputFilePath = OutputFilePath;
            }
            else
            {
                MessageBox.Show("Kindly select the Output folder path", "Kindly enter value", MessageBoxButton.OK);
                return;
            }

            //Dealer Referene of ID
            INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.DealerReferenceID = DealerIDRadioBtn == true ? (short)2 : (short)1;

            //Timer interval

            int recallTimer;
            // TryParse also rejects values that do not fit in an int, so Convert.ToInt32 on the
            // same text further down succeeds.
            if (!string.IsNullOrEmpty(AutoRecallTimer) && int.TryParse(AutoRecallTimer, out recallTimer))
            {
                INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.AutoRecallTimer = recallTimer;
            }
            else
            {
                System.Windows.MessageBox.Show("Kindly enter report auto recall timer", "Kindly enter value", MessageBoxButton.OK);
                return;
            }

            // Code 2 means upload from path and 1 means browse; the interval below uses 2 for one
            // hour and 1 for 30 minutes, matching the codes LoadSettings reads.
            INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.ParentFileUploadMethod = UploadFromPath == true ? (short)2 : (short)1;


              INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.AutoReportGenIntervalTime = Logindiff1Hour == true ? (short)2 : (short)1;

            //Broker master
            INSTAuthenticationProcessor.dummyiNSTFilesettingsModel.BrokerMasterDailyUpload = BrokerMaster == true ? (short)1 : (short)2;

            EInstitutionSettingsRequest req = new EInstitutionSettingsRequest();
            //header
            req.MessageTag = (uint)(MessageTags.ZALVITRO_STAR_MF_INST_SETTINGS_SAVE_REQUEST);
            // Target member and trader are -1, and the source identifiers come from the current
            // login session.
            req.TargetMember = -1;
            req.TargetTrader = -1;
            req.SourceMember = Environment.GETInstance.InstId;
            req.SourceTrader = Environment.GETInstance.DealerId;
            req.RandomKey = 0;
            //body
            req.BrokerMasterDailyUpload = BrokerMaster == true ? (short)1 : (short)2;
            req.AutoReportGenIntervalTime = Logindiff1Hour == true ? (short)2 : (short)1;
            req.DealerReferenceID = DealerIDRadioBtn == true ? (short)2 : (short)1;
            req.ParentFileUploadMethod = UploadFromPath == true ? (short)2 : (short)1;
            req.AutoRecallTimer = Convert.ToInt32(AutoRecallTimer);
            req.InputFilePath = InstructionFilePath;
            req.OutputFilePath = OutputFilePath;

            // The request is handed over before the window is hidden, and nothing here waits for
            // or checks a reply.
            _processor = new INSTAuthenticationProcessor();
            _processor.ProcessInstitutionSettingsRequest(req);
            HideSettingsWindow(a);
        }

        /// <summary>
        /// Subtracts shiftKey from every byte in place, undoing DecryptBytes with the same key. A
        /// result below 0 throws OverflowException part way through; for example, 5 with shift 10
        /// gives -5 and throws.
        /// </summary>
        public void EncryptBytes(byte[] bytes, int shiftKey)
        {
            for (int i = 0; i < bytes.Length; i++)
            {
                int encval = Convert.ToInt32(bytes[i]) - shiftKey;

                bytes[i] = Convert.ToByte(encval);
            }
        }


        /// <summary>
        /// Chooses an action from the current value of IsShowPwdLectorModeEnabled: false hides the
        /// plain text and true shows it. It needs an InstFileSettings window to be open, because it
        /// reads that window's txtPasswordBox.
        /// </summary>
        private void TogglePasswordVisibility(object a)
        {
            InstFileSettings settings = Application.Current.Windows.OfType<InstFileSettings>().FirstOrDefault();

            if (!IsShowPwdLectorModeEnabled)
            {
                HidePassword(settings.txtPasswordBox);
            }
            else
            {
                //show
                ShowPassword(settings.txtPasswordBox);
            }
        }

        /// <summary>
        /// Swaps the visible text box in and the password box out through the two visibility
        /// strings, then copies the PasswordBox content into the bound plain-text property.
        /// </summary>
        private void ShowPassword(PasswordBox txtPasswordBox)
        {
            LectorShowImage = AppConstants.ShowPasswordUnLocker;
            txtVisibleShowPasswordboxVisibility = "Visible";
            txtShowINSTFileVisi = "Hidden";

            txtVisibleShowPasswordbox = txtPasswordBox.Password;
        }
        /// <summary>
        /// Copies the plain text back into the PasswordBox, so edits made while it was visible are
        /// kept, and swaps the visibilities back.
        /// </summary>
        private void HidePassword(PasswordBox txtPasswordBox)
        {
            LectorShowImage = AppConstants.ShowPasswordLocker;
            txtVisibleShowPasswordboxVisibility = "Hidden";
            txtShowINSTFileVisi = "Visible";


            txtPasswordBox.Password = txtVisibleShowPasswordbox;
        }

        /// <summary>
        /// Does nothing when no InstFileSettings window is open, because of the null-conditional
        /// call.
        /// </summary>
        public static void CloseSettingsWindow(object a)
        {
            _instFileSettingsWindow = Application.Current.Windows.OfType<InstFileSettings>().FirstOrDefault();
            _instFileSettingsWindow?.Close();
        }
        /// <summary>
        /// Only a trailing run of non-digits is removed: "80a" becomes "80", but "8a0" is left
        /// unchanged.
        /// </summary>
        private void OnPortNumberChanged(object a)
        {
            if (PortNumber != null)
            {
                PortNumber = Regex.Replace(PortNumber, @"[^0-9]+$", "");

            }
        }
        /// <summary>
        /// Replaces the trailing run of non-digits with a single 0, so "10." becomes "100"; dots
        /// followed by a digit are kept.
        /// </summary>
        private void OnIPAddressChanged(object a)
        {
            if (TextIPAdress != null)
            {
                TextIPAdress = Regex.Replace(TextIPAdress, @"[^0-9]+$", "0");
            }
        }
        /// <summary>
        /// Removes every double quote anywhere in the remote path.
        /// </summary>
        private void OnRemotePathChanged(object a)
        {
            if (RemotePath != null)
            {
                RemotePath = Regex.Replace(RemotePath, @"""", "");
            }
        }
        private void OnOutputFilePathChanged(object a)
        {
            if (OutputFilePath != null)
            {
                // Removes ~, #, %, &, *, braces and angle brackets anywhere in the
                // output path.
                OutputFilePath = Regex.Replace(OutputFilePath, @"[~#%&*{}<>]", "");
            }
        }


        #endregion

    }
}
