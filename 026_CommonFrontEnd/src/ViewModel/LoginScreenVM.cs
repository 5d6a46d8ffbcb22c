/*
 * Runs the login window. It holds the bound member, trader, password and BOW credential fields and
 * the segment check boxes, and turns a login click into the request that fits the terminal. The
 * session flags IsInstTerminal, IsBowTerminal and IsZalvitroTerminal pick field lengths, labels
 * and visibility in the constructor. Btn_Login_Click validates through IsFieldAreValid, stores ids
 * and passwords in the session and assigns a role. It then sends an institutional logon, calls
 * MainWindowVM.CheckBoltAdminRegistered, or sends a registration followed by a logon. Segment
 * check properties are static, cascade into each other and notify through StaticPropertyChanged,
 * and one shared instance comes from GETInstanceLogin.
 */
using BowLogonRequest = BroadcastReceiver.BowLogonRequest;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;
using System.Windows.Threading;
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Login;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using Process = System.Diagnostics.Process;
using CommonFrontEnd.Model.BOWMessageStructure;
using System.Text.RegularExpressions;
using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.ViewModel
{
    // The change-password window, not the processor of the same name.
    using ChangePassword = CommonFrontEnd.View.Login.ChangePassword;
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using Globals = MarketWatch.Shared.SessionData;
    // The change-password windows' view models, whose reply text is cleared on opening.
    using ChangePasswordTextBox = CommonFrontEnd.ViewModel.Login.ChangePasswordViewModel;
    using ChangePasswordBowTextBox = CommonFrontEnd.ViewModel.Login.SwitchpasswordViewModel;
    /// <summary>
    /// Class refers to the Viewmodel for Login
    /// </summary>
    public partial class LoginScreenVM : INotifyPropertyChanged
    {
        #region fields

        private bool _incrementalChecked = true;
        private bool _cancelButtonIsEnabled;
        /// <summary>
        /// Plain-text copy of the trader password while the eye toggle shows it. ShowLector fills
        /// it from the PasswordBox and HideLector copies it back, so typing in either box survives
        /// a toggle.
        /// </summary>
        private string _txtVisiblePasswordbox;
        /// <summary>
        /// BOW counterpart of _txtVisiblePasswordbox, kept in step by ShowBowLector and
        /// HideBowLector. The login handlers also read it directly whenever the visible BOW box is
        /// showing.
        /// </summary>
        private string _txtBowVisiblePasswordbox;
        /// <summary>
        /// Visibility values in this class are strings compared against
        /// CommonMessage.VisibilityVisible and VisibilityHidden. The login handlers test these two
        /// fields to decide which box holds the current password.
        /// </summary>
        private string _txtVisiblePasswordboxVisibility;
        private string _txtBowVisiblePasswordboxVisibility;
        private string _txtPasswordboxVisibility;
        private string _txtBowPasswordboxVisibility;
        private bool _isLectorModeEnabled = false;
        private bool _isBowLectorModeEnabled = false;
        /// <summary>
        /// Segment check boxes start visible. ISBowAllowedLogout, which runs last in the
        /// constructor, leaves them visible only on institutional terminals and hides them on all
        /// others.
        /// </summary>
        private string _segChecksHide = CommonMessage.VisibilityVisible;
        private string _bowCredentialsHide = CommonMessage.VisibilityHidden;
        private string _lectorImage;
        private string _bowLectorImage;
        private string _visibleINSTControl;
        private string _visibleTWSControl;
        private string _memberInstId;
        private string _traderDealerIdTag;
        private string _bowUserIdTag;
        private string _textchangeuserid;
        /// <summary>
        /// Member field length chosen by ISBowAllowed: 5 on institutional BOW and non-ZALVITRO BOW
        /// terminals, 4 on every other terminal.
        /// </summary>
        private int _membernstMaxLength;
        private bool _isInst = false;
        private int _width = 500;
        private int _height = 750;
        private string _pwdHint;
        private bool _isLoginInEnabled = true;
        private bool _isBowLoginInEnabled = true;
        private bool _isBowPasswordEnabled = false;
        private bool _isLoginInstEnabled = true;
        /// <summary>
        /// Static because txtMemberEnability is a static property, so its changes go out through
        /// StaticPropertyChanged rather than the instance PropertyChanged event.
        /// </summary>
        private static bool _isMemberEnabled = true;
        private bool _isBowMemberEnabled = true;
        private bool _loginEnabilityOpp = false;
        /// <summary>
        /// Bit mask of institution access rights. SetUserRightsToggle maps bit i to entry i of the
        /// rights list.
        /// </summary>
        private static int _userAssignedRights;
        private string _memberId;
        private string _bowmemberId;
        private string _bowpwd;
        private string _traderId;
        private string _password;
        /// <summary>
        /// Backing field for EquitySegChk. The segment flags below are static, so their values are
        /// shared by the whole process and kept between showings of the login window.
        /// </summary>
        private static bool _fastConnected;
        private static bool _equityBroadcastCheck;
        private static bool _COMSegChk;
        private static bool _derBroadcastCheck;
        private static bool _CURConnected;
        private static bool _CURBroadcastCheck;
        private static bool _COMBroadcastCheck;
        private string _toggleLogInVisibility;
        private string _toggleBowLogInVisibility;
        private string _toggleLogOffVisibility;
        private string _twsVisibility;
        private string _bowVisibility;
        private string _loginId;
        private string _userTypeSelection;
        private string _instituteId;
        private string _traderDealerId;
        /// <summary>
        /// Reads ClassiCalTWS.ini from the working directory and supplies the non-institutional ids
        /// and every segment key. Institutional ids, the BOW user id and the BOW mapping are read
        /// through MainWindowVM.parser instead. TWSINIPath is static, so it is already set when
        /// this instance initializer runs even though it is declared later.
        /// </summary>
        CommonFrontEnd.Common.IniParser parser = new CommonFrontEnd.Common.IniParser(TWSINIPath.ToString());
        private bool _segCheck = true;
        /// <summary>
        /// Cached LoginScreen reference, refreshed in the constructor and in
        /// ExecuteCloseWindowsOnEscape. It is null when no login window is open at that moment.
        /// </summary>
        private static CommonFrontEnd.View.Login.LoginScreen windowLoginScreen = null;
        public ProcessStartInfo info = null;
        
        /// <summary>
        /// Resolved against Environment.CurrentDirectory when the type is initialised, so a later
        /// change of working directory does not move it.
        /// </summary>
        public static DirectoryInfo TWSINIPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"ClassiCalTWS.ini")));
        /// <summary>
        /// Executables launched by StartNSEBolt. IsProxy chooses pathZALVITRO over this one.
        /// </summary>
        DirectoryInfo pathNSE = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "StartBolt.exe")));
        DirectoryInfo pathZALVITRO = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "StartZALVITROBolt.exe")));
        /// <summary>
        /// This counter stays nonzero after the first ZALVITRO login, which is what makes later logins
        /// skip the socket setup.
        /// </summary>
        internal static int firstTime = 0;
        private bool _bowConnected = false;
        /// <summary>
        /// Shared handle for the launched executable. StartNSEBolt first replaces it with any
        /// running process of the chosen name and kills that process before starting a new one.
        /// </summary>
        public static Process process = new Process();

        #endregion

        #region property

        /// <summary>
        /// Property to get/set the Incremental CheckBox for the CDS Data Check
        /// </summary>
        public bool IncrementalChecked
        {
            get => _incrementalChecked;
            set
            {
                _incrementalChecked = value;
                // Each instance setter raises PropertyChanged through CallerMemberName with the
                // property's own name, and raises it even when the value has not changed.
                OnPropertyChanged();
            }
        }


        /// <summary>
        /// Property to get/set the Cancel Button to enable/disable 
        /// </summary>
        public bool CancelButtonIsEnabled
        {
            get => _cancelButtonIsEnabled;
            set
            {
                _cancelButtonIsEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to set the VisiblePasswordTextBox
        /// </summary>
        public string txtVisiblePasswordbox
        {
            get => _txtVisiblePasswordbox;
            set
            {
                _txtVisiblePasswordbox = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to set the VisiblePasswordTextBox for the BOW Login
        /// </summary>
        public string txtBowVisiblePasswordbox
        {
            get => _txtBowVisiblePasswordbox;
            set
            {
                _txtBowVisiblePasswordbox = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to set the VisiblePasswordTextBox Visibility
        /// </summary>
        public string txtVisiblePasswordboxVisibility
        {
            get => _txtVisiblePasswordboxVisibility;
            set
            {
                _txtVisiblePasswordboxVisibility = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to set the txtBowVisiblePasswordbox Visibility
        /// </summary>
        public string txtBowVisiblePasswordboxVisibility
        {
            get => _txtBowVisiblePasswordboxVisibility;
            set
            {
                _txtBowVisiblePasswordboxVisibility = value;
                OnPropertyChanged();
            }
        }


        /// <summary>
        /// Property to set the Passwordbox Visibility
        /// </summary>
        public string txtPasswordboxVisibility
        {
            get => _txtPasswordboxVisibility;
            set
            {
                _txtPasswordboxVisibility = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to set the BOW Passwordbox Visibility
        /// </summary>
        public string txtBowPasswordboxVisibility
        {
            get => _txtBowPasswordboxVisibility;
            set
            {
                _txtBowPasswordboxVisibility = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the Lector mode is enabled ot not
        /// </summary>
        public bool IsLectorModeEnabled
        {
            get => _isLectorModeEnabled;
            set
            {
                _isLectorModeEnabled = value;
                OnPropertyChanged();
            }
        }

        public bool IsBowLectorModeEnabled
        {
            get => _isBowLectorModeEnabled;
            set
            {
                _isBowLectorModeEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property used to show hide the segment check
        /// </summary>
        public string SegChecksHide
        {
            get => _segChecksHide;
            set
            {
                _segChecksHide = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property used to show hide the Credentials Textboxes
        /// </summary>
        public string BowCredentialsHide
        {
            get => _bowCredentialsHide;
            set
            {
                _bowCredentialsHide = value;
                OnPropertyChanged();
            }
        }

        public string LectorImage
        {
            get => _lectorImage;
            set
            {
                _lectorImage = value;
                OnPropertyChanged();
            }
        }

        public string BowLectorImage
        {
            get => _bowLectorImage;
            set
            {
                _bowLectorImage = value;
                OnPropertyChanged();
            }
        }

        public string VisibleINSTControl
        {
            get => _visibleINSTControl;
            set
            {
                _visibleINSTControl = value;
                OnPropertyChanged();
            }
        }

        public string VisibleTWSControl
        {
            get => _visibleTWSControl;
            set
            {
                _visibleTWSControl = value;
            }
        }

        public string MemberInstId
        {
            get => _memberInstId;
            set
            {
                _memberInstId = value;
                OnPropertyChanged();
            }
        }

        public string TraderDealerIdTag
        {
            get => _traderDealerIdTag;
            set
            {
                _traderDealerIdTag = value;
                OnPropertyChanged();
            }
        }

        public string BOWuserIdTag
        {
            get => _bowUserIdTag;
            set
            {
                _bowUserIdTag = value;
                OnPropertyChanged();
            }
        }

        public string textchangeuserid
        {
            get => _textchangeuserid;
            set
            {
                _textchangeuserid = value;
                OnPropertyChanged();
            }
        }
        /// <summary>
        /// Property contains the length of MemberId and TraderId to set in INST login
        /// </summary>
        public int MembernstMaxLength
        {
            get => _membernstMaxLength;
            set
            {
                _membernstMaxLength = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property contain the value if the terminal is INST or not
        /// </summary>
        public bool IsINST
        {
            get { return _isInst; }
            set
            {
                _isInst = value;
                OnPropertyChanged();
            }
        }

        public int Width
        {
            get { return _width; }
            set
            {
                _width = value;
                OnPropertyChanged();
            }
        }

        public string pwdHint
        {
            get => _pwdHint;
            set
            {
                _pwdHint = value;
                OnPropertyChanged();
            }
        }

        public int Height
        {
            get { return _height; }
            set
            {
                _height = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the LOGININ is Enable or Not 
        /// </summary>
        public bool txtLoginEnability
        {
            // Enables the trader login input. Btn_Login_Click clears it when a request starts, and
            // each validation failure there sets it back.
            get => _isLoginInEnabled;
            set
            {
                _isLoginInEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the BOW LOGININ is Enable or Not 
        /// </summary>
        public bool txtBowLoginEnability
        {
            get => _isBowLoginInEnabled;
            set
            {
                _isBowLoginInEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check Bow password TextBox is Enable or Not 
        /// </summary>
        public bool BowPasswordEnable
        {
            // True only while logged in, as set by ISBowAllowedLogout, which makes it the reverse
            // of the login enables.
            get => _isBowPasswordEnabled;
            set
            {
                _isBowPasswordEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the txtLoginInst Enable or Not 
        /// </summary>
        public bool txtIsInstLoginEnability
        {
            get => _isLoginInstEnabled;
            set
            {
                _isLoginInstEnabled = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the MemberId and TraderId is Enable or Not 
        /// </summary>
        public static bool txtMemberEnability
        {
            // Static property with a static backing field; bindings are refreshed through
            // SendPropertyChanged, because a static setter has no instance on which to raise
            // PropertyChanged.
            get => _isMemberEnabled;
            set
            {
                _isMemberEnabled = value;
                SendPropertyChanged(nameof(txtMemberEnability));
            }
        }

        /// <summary>
        /// Property to check whether the BowMemberId and BowTraderId is Enable or Not 
        /// </summary>
        public bool txtBowMemberEnability
        {
            get => _isBowMemberEnabled;
            set
            {
                _isBowMemberEnabled = value;
                OnPropertyChanged();
            }
        }

        public bool LoginEnabilityOpp
        {
            // Logged-in mirror of txtLoginEnability. ISBowAllowedLogout sets it true when logged
            // in and false otherwise, and Btn_LogOff_Click clears it on the non-institutional
            // path.
            get => _loginEnabilityOpp;
            set
            {
                _loginEnabilityOpp = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Public static variable to save userright Value
        /// </summary>
        public static int UserAssignedRights
        {
            get => _userAssignedRights;
            set
            {
                // Setting the mask only stores it and notifies. The rights list is updated only
                // when SetUserRightsToggle runs.
                _userAssignedRights = value;
                SendPropertyChanged(nameof(UserAssignedRights));
            }
        }

        /// <summary>
        /// Method to Open Password window
        /// </summary>
        public void OpenPasswordWindow()
        {
            // Clears the reply text on the change-password view model before showing the window,
            // so a message from an earlier attempt is not shown again.
            ChangePasswordTextBox.ReplyTextBox = string.Empty;
            // Reuses an open change-password window instead of creating a second one, and
            // refocuses its old-password box.
            var loginScreen = Application.Current.Windows.OfType<ChangePassword>().FirstOrDefault();
            if (loginScreen != null)
            {
                loginScreen.Focus();
                loginScreen.pwdOldPassword.Focus();
                loginScreen.Owner = Application.Current.MainWindow;
                loginScreen.Show();
            }
            else
            {
                loginScreen = new ChangePassword();
                loginScreen.Owner = Application.Current.MainWindow;
                loginScreen.Activate();
                loginScreen.pwdOldPassword.Focus();
                loginScreen.Show();
            }
            // Removing and then adding keeps one windows-dictionary entry that points at the
            // current window, whether it was reused or newly created.
            CommonFunctions.RemoveFromWindowsDict(loginScreen?.Name);
            CommonFunctions.AddInWindowsDict(loginScreen);
        }

        /// <summary>
        /// Method to Open BOW Password window
        /// </summary>
        public void OpenBOwPasswordWindow()
        {
            // Same flow as OpenPasswordWindow for the BOW change-password window, focusing
            // PasswordBowBox instead of the old-password box.
            ChangePasswordBowTextBox.ReplyTextBox = string.Empty;
            var loginScreen = Application.Current.Windows.OfType<ChangePasswordBOW>().FirstOrDefault();
            if (loginScreen != null)
            {
                loginScreen.Focus();
                loginScreen.PasswordBowBox.Focus();
                loginScreen.Owner = Application.Current.MainWindow;
                loginScreen.Show();
            }
            else
            {
                loginScreen = new ChangePasswordBOW();
                loginScreen.Owner = Application.Current.MainWindow;
                loginScreen.Activate();
                loginScreen.PasswordBowBox.Focus();
                loginScreen.Show();
            }
            CommonFunctions.RemoveFromWindowsDict(loginScreen?.Name);
            CommonFunctions.AddInWindowsDict(loginScreen);
        }


        /// <summary>
        /// Property for the MemberId
        /// </summary>
        public string MemberID
        {
            get => _memberId;
            set
            {
                _memberId = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property for the BOW UserId
        /// </summary>
        public string BOWUserID
        {
            get => _bowmemberId;
            set
            {
                _bowmemberId = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property for the BOW password
        /// </summary>
        public string Bowpwd
        {
            get => _bowpwd;
            set
            {
                _bowpwd = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to check whether the SegCheck is Enable or Not 
        /// </summary>
        public bool IsEnableSegChk
        {
            get => _segCheck;
            set
            {
                _segCheck = value;
                OnPropertyChanged();
            }
        }

        public string TraderID
        {
            get => _traderId;
            set
            {
                _traderId = value;
                OnPropertyChanged();
            }
        }

        public string Password
        {
            get => _password;
            set
            {
                _password = value;
                OnPropertyChanged();
            }
        }

        public static bool EquitySegChk
        {
            get => _fastConnected;
            set
            {
                // Writing EquitySegChk also sets IsEQXChecked and IsEqConnected in the session,
                // raises the static notification and reports the CM login status. Turning it on
                // forces EquityBrdChk and DerBrdChk on; turning it off leaves them unchanged.
                _fastConnected = value;
                Globals.GETInstance.IsEQXChecked = value;
                Globals.GETInstance.IsEqConnected = value;
                SendPropertyChanged(nameof(EquitySegChk));
                if (value == true)
                {
                    LoginScreenVM.EquityBrdChk = true;
                    LoginScreenVM.DerBrdChk = true;
                }
                CommonFunctions.setLoginStatus((int)CommonFunctions.GetSegTypeEnum.CM, value);
            }
        }

        /// <summary>
        /// Instance for the Singleton Pattern
        /// </summary>
        private static LoginScreenVM _instanceLogin = null;

        /// <summary>
        /// Get Instance property for the Singleton Pattern
        /// </summary>
        public static LoginScreenVM GETInstanceLogin
        {
            // Lazy singleton. The first read runs the private constructor, which reads the session
            // flags and any open LoginScreen, so the session values present at that moment decide
            // the layout.
            get { return _instanceLogin ?? (_instanceLogin = new LoginScreenVM()); }
        }

        public static bool EquityBrdChk
        {
            get => _equityBroadcastCheck;

            set
            {
                _equityBroadcastCheck = value;
                SendPropertyChanged(nameof(EquityBrdChk));
                // Clearing the equity broadcast check also clears EquitySegChk. The cascade ends
                // there: EquitySegChk(false) does not touch the broadcast flags, and
                // EquitySegChk(true) sets EquityBrdChk(true), which has no follow-on, so the pair
                // cannot loop.
                if (value == false)
                {
                    LoginScreenVM.EquitySegChk = false;
                }
            }
        }

        public static bool COMSegChk
        {
            get => _COMSegChk;
            set
            {
                _COMSegChk = value;
                // Commodity login writes only IsCOMConnected in the session. Turning it on forces
                // CommodityBrdChk on, and CommodityBrdChk going false clears it again.
                Globals.GETInstance.IsCOMConnected = value;
                SendPropertyChanged(nameof(COMSegChk));
                if (value == true)
                {
                    LoginScreenVM.CommodityBrdChk = true;
                }

                CommonFunctions.setLoginStatus((int)CommonFunctions.GetSegTypeEnum.NCM, value);
            }
        }

        public static bool DerBrdChk
        {
            get => _derBroadcastCheck;

            set
            {
                // DerBrdChk has no cascade of its own. Outside direct assignment, only
                // EquitySegChk turning on changes it.
                _derBroadcastCheck = value;
                SendPropertyChanged(nameof(DerBrdChk));
            }
        }

        public bool BowConnected
        {
            get => _bowConnected;
            set
            {
                _bowConnected = value;
                OnPropertyChanged();
            }
        }

        public static bool CurSegChk
        {
            get => _CURConnected;
            set
            {
                _CURConnected = value;
                // Same pairing as equity: CurSegChk(true) turns CurBrdChk on, and CurBrdChk(false)
                // turns CurSegChk off. Both session flags IsCurrConnected and IsCURChecked follow
                // the value.
                Globals.GETInstance.IsCurrConnected = value;
                Globals.GETInstance.IsCURChecked = value;
                SendPropertyChanged(nameof(CurSegChk));
                if (value == true)
                {
                    LoginScreenVM.CurBrdChk = true;
                }

                CommonFunctions.setLoginStatus((int)CommonFunctions.GetSegTypeEnum.CUR, value);
            }
        }

        public static bool CurBrdChk
        {
            get => _CURBroadcastCheck;

            set
            {
                _CURBroadcastCheck = value;
                SendPropertyChanged(nameof(CurBrdChk));
                if (value == false)
                {
                    LoginScreenVM.CurSegChk = false;
                }
            }
        }

        public static bool CommodityBrdChk
        {
            get => _COMBroadcastCheck;

            set
            {
                _COMBroadcastCheck = value;
                SendPropertyChanged(nameof(CommodityBrdChk));
                if (value == false)
                {
                    LoginScreenVM.COMSegChk=false;
                }
            }
        }

        /// <summary>
        /// Property to Set the Visibility of login button
        /// </summary>
        public string ToggleLogInVisibility
        {
            get { return _toggleLogInVisibility; }
            set
            {
                _toggleLogInVisibility = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to Set the Visibility of Bow login button
        /// </summary>
        public string ToggleBowLogInVisibility
        {
            get { return _toggleBowLogInVisibility; }
            set
            {
                _toggleBowLogInVisibility = value;
                OnPropertyChanged();
            }
        }

        /// <summary>
        /// Property to Set the Visibility of logOff button
        /// </summary>
        public string ToggleLogOffVisibility
        {
            get { return _toggleLogOffVisibility; }
            set
            {
                _toggleLogOffVisibility = value;
                OnPropertyChanged();
            }
        }

        public string TwsVisibility
        {
            get { return _twsVisibility; }
            set
            {
                _twsVisibility = value;
                OnPropertyChanged();
            }
        }

        public string BowVisibility
        {
            get { return _bowVisibility; }
            set
            {
                _bowVisibility = value;
                OnPropertyChanged();
            }
        }

        public string LoginID
        {
            get { return _loginId; }
            set
            {
                _loginId = value;
                OnPropertyChanged();
            }
        }

        #endregion

        #region Command

        RelayCommand _btn_LockMe;
        /// <summary>
        /// Each command is created on first access and cached, so every binding gets the same
        /// RelayCommand instance.
        /// </summary>
        public RelayCommand btn_LockMe => _btn_LockMe ?? (_btn_LockMe = new RelayCommand(Exe_btn_LockMe));
        /// <summary>
        /// Command to call on login button
        /// </summary>
        RelayCommand _btn_Login;
        public RelayCommand Btn_Login => _btn_Login ?? (_btn_Login = new RelayCommand(Btn_Login_Click));

        /// <summary>
        /// Command to call on BOW login button
        /// </summary>
        RelayCommand _btn_BowLogin;
        public RelayCommand Btn_BowLogin => _btn_BowLogin ?? (_btn_BowLogin = new RelayCommand(Btn_BowLogin_Click));

        /// <summary>
        /// Command to call on logOff button
        /// </summary>
        RelayCommand _btn_LogOffClick;
        public RelayCommand btn_LogOffClick => _btn_LogOffClick ?? (_btn_LogOffClick = new RelayCommand(Btn_LogOff_Click));

        RelayCommand _txtMemberId_TextChanged;
        public RelayCommand txtMemberId_TextChanged => _txtMemberId_TextChanged ?? (_txtMemberId_TextChanged = new RelayCommand(txtMemberId_TextChanged_Click));
        
        RelayCommand _txtTraderId_TextChanged;
        public RelayCommand txtTraderId_TextChanged => _txtTraderId_TextChanged ?? (_txtTraderId_TextChanged = new RelayCommand(txtTraderId_TextChanged_Click));

        
        RelayCommand _loginPasswordTws;
        /// <summary>
        /// Runs PasswordPasswordBox_LostFocus, which copies the password into Password, tags an
        /// empty box and checks Caps Lock.
        /// </summary>
        public RelayCommand LoginPasswordTWS => _loginPasswordTws ?? (_loginPasswordTws = new RelayCommand(PasswordPasswordBox_LostFocus));

        RelayCommand _btn_ChangePassword_Click;
        public RelayCommand btn_ChangePassword_Click => _btn_ChangePassword_Click ?? (_btn_ChangePassword_Click = new RelayCommand(ChangePasswordExecute));
        
        RelayCommand _btn_ChangeBOWPassword_Click;
        public RelayCommand btn_ChangeBOWPassword_Click => _btn_ChangeBOWPassword_Click ?? (_btn_ChangeBOWPassword_Click = new RelayCommand(ChangeBowPasswordExecute));


        RelayCommand _closeWindowsOnEscape;
        public RelayCommand CloseWindowsOnEscape => _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(ExecuteCloseWindowsOnEscape));


        RelayCommand _cmdLector;
        public RelayCommand CmdLector => _cmdLector ?? (_cmdLector = new RelayCommand(Lector));

        #endregion

        #region Private

        /// <summary>
        /// Method to Show the visible Textbox of Password Box and change the imagepath
        /// </summary>
        /// <param name="obj"></param>
        private void Lector(object obj)
        {
            // The command parameter must be the trader PasswordBox whose text is to be shown or
            // hidden.
            PasswordBox val = obj as PasswordBox;
            // Reads the toggle after it has changed. False hides the plain-text box and writes its
            // text back into the PasswordBox, and true copies the masked text into the visible
            // box.
            if (!IsLectorModeEnabled)
            {
                HideLector(val);
            }
            else
            {
                ShowLector(val);
            }
        }

        /// <summary>
        /// Method to Show the visible Textbox of BOW Password Box and change the imagepath
        /// </summary>
        /// <param name="obj"></param>
        private void BowLector(object obj)
        {
            PasswordBox val = obj as PasswordBox;
            if (!IsBowLectorModeEnabled)
            {
                HideBowLector(val);
            }
            else
            {
                ShowBowLector(val);
            }
        }
        /// <summary>
        /// method to show the visible textbox and unmask the password and change the iconpath
        /// </summary>
        /// <param name="obj"></param>
        private void ShowLector(PasswordBox obj)
        {
            // Copies the masked text only at the moment of showing. Later edits live in
            // txtVisiblePasswordbox until HideLector writes them back.
            LectorImage = CommonMessage.EyeUnMask;
            txtVisiblePasswordboxVisibility = CommonMessage.VisibilityVisible;
            txtPasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtVisiblePasswordbox = obj.Password;
        }

         /// <summary>
         /// method to show the visible textbox and unmask the password and change the iconpath for BOW Password box
         /// </summary>
         /// <param name="obj"></param>
        private void ShowBowLector(PasswordBox obj)
        {
            BowLectorImage = CommonMessage.EyeUnMask;
            txtBowVisiblePasswordboxVisibility = CommonMessage.VisibilityVisible;
            txtBowPasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtBowVisiblePasswordbox = obj.Password;
        }

        /// <summary>
        /// method to hide the visible textbox and mask the password and change the iconpath for BOW Password box
        /// </summary>
        /// <param name="obj"></param>
        private void HideBowLector(PasswordBox obj)
        {
            BowLectorImage = CommonMessage.EyeMask;
            txtBowVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtBowPasswordboxVisibility = CommonMessage.VisibilityVisible;
            // Writes the visible text back, so edits made while the password was unmasked reach
            // the PasswordBox before it is shown again.
            obj.Password = txtBowVisiblePasswordbox;
        }

        /// <summary>
        /// method to hide the visible textbox and mask the password and change the iconpath
        /// </summary>
        /// <param name="obj"></param>
        private void HideLector(PasswordBox obj)
        {
            LectorImage = CommonMessage.EyeMask;
            txtVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtPasswordboxVisibility = CommonMessage.VisibilityVisible;
            obj.Password = txtVisiblePasswordbox;
        }
        public List<string> TerminalList { get; set; }

        public string TerminalName
        {
            get => _terminalName;
            set
            {
                _terminalName = value;
                OnPropertyChanged();
            }
        }

        public string UserTypeSelection
        {
            get => _userTypeSelection;
            set
            {
                _userTypeSelection = value;
                OnPropertyChanged();
            }
        }
        public void loginNse()
        {
           
            // Runs after ISBowAllowed in the constructor. Institutional terminals reload MemberID
            // and TraderID from the institutional keys of MainWindowVM.parser, overwriting what
            // IsSegmentChange loaded, and show the BOW area.
            if (Globals.GETInstance.IsInstTerminal)
            {
                BowCredentialsHide = CommonMessage.VisibilityHidden;
                SegChecksHide = CommonMessage.VisibilityVisible;
                MemberID = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.MemberIdInstKey);
                TraderID = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.TraderIdInstKey);
                BowVisibility = CommonMessage.VisibilityVisible;
            }
            else if(!Globals.GETInstance.IsBowTerminal)
            {
                // Plain non-BOW terminals take their ids from the local ini and hide both the
                // segment checks and the BOW area.
                BowCredentialsHide = CommonMessage.VisibilityVisible;
                if (!Globals.GETInstance.IsInstTerminal)
                {
                    SegChecksHide = CommonMessage.VisibilityHidden;
                    MemberID = parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.MemberIdKey);
                    TraderID = parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.TraderIdKey);
                    BowVisibility = CommonMessage.VisibilityHidden;

                }
            }
            else if (Globals.GETInstance.IsBowTerminal && !Globals.GETInstance.IsInstTerminal)
            {
                // Non-institutional BOW terminals keep the ids already loaded and only make the
                // BOW area visible.
                BowVisibility = CommonMessage.VisibilityVisible;
                BowCredentialsHide = CommonMessage.VisibilityHidden;
            }
        }

        /// <summary>
        /// Command to toggle the BOW password visibility
        /// </summary>
        RelayCommand _cmdBowLector;
        public RelayCommand CmdBowLector => _cmdBowLector ?? (_cmdBowLector = new RelayCommand(BowLector));

        private LoginScreenVM()
        {

            // Both password areas start masked, with the plain-text boxes hidden.
            LectorImage = CommonMessage.EyeMask;
            BowLectorImage = CommonMessage.EyeMask;
            txtVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtBowVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;
            CancelButtonIsEnabled = true;
            TwsVisibility = CommonMessage.VisibilityVisible;
            BowVisibility = CommonMessage.VisibilityHidden;

            // Looked up before the setup calls so focus can go to MemberIdBox afterwards. When the
            // window is not open yet, the null-conditional calls skip the focus.
            windowLoginScreen = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
            // Order matters. ISBowAllowed sets lengths and labels and loads ids and segment flags,
            // IsEnableSegmentCheck sets TerminalName, loginNse may overwrite the ids, and
            // ISBowAllowedLogout runs last to set enables and button visibility from the current
            // login state.
            ISBowAllowed();
            IsEnableSegmentCheck();
            loginNse();
            windowLoginScreen?.MemberIdBox?.Focus();
            ISBowAllowedLogout();
        }

        /// <summary>
        /// Method to set the terminal name
        /// </summary>
        private void IsEnableSegmentCheck()
        {
            // Picks TerminalName from the flags. The four branches cover every combination, and an
            // institutional terminal always reaches the last branch whatever its BOW and ZALVITRO
            // flags say.
            if (!Globals.GETInstance.IsInstTerminal && !Globals.GETInstance.IsBowTerminal)
            {
                TerminalName = UserTypes.Trading.ToString();
            }
            else if (Globals.GETInstance.IsBowTerminal && Globals.GETInstance.IsZalvitroTerminal && !Globals.GETInstance.IsInstTerminal)
            {
                TerminalName = CommonMessage.ZalvitroBolt;
            }
            else if (Globals.GETInstance.IsBowTerminal && ! Globals.GETInstance.IsZalvitroTerminal && !Globals.GETInstance.IsInstTerminal)
            {
                TerminalName = CommonMessage.NseBolt;
            }
            else if (Globals.GETInstance.IsInstTerminal)
            {
                TerminalName = UserTypes.Institution.ToString();
            }
        }
        /// <summary>
        /// Method to set the login fields according to the terminal type
        /// </summary>
        private void ISBowAllowed()
        {
            // Sets max lengths by terminal kind: institutional BOW 15 and 5, ZALVITRO BOW 10 and
            // 4, other BOW 10 and 5, and everything else, including institutional without BOW, 10
            // and 4.
            if (Globals.GETInstance.IsInstTerminal && Globals.GETInstance.IsBowTerminal)
            {
                MaxLength_Inst = 15;
                MembernstMaxLength = 5;
                MemberInstId = CommonMessage.TerminalInstitutional;
                TraderDealerIdTag = CommonMessage.UserTrader;
                IsEnableSegChk = false;
                VisibleINSTControl = CommonMessage.VisibilityVisible;
                VisibleTWSControl = CommonMessage.VisibilityHidden;
                // IsSegmentChange overwrites these ids from the local MemberIdKey and TraderIdKey
                // a few lines later, and loginNse then restores the institutional ones.
                MemberID = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.MemberIdInstKey);
                TraderID = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.TraderIdInstKey);
                // These broadcast flags are read again from the same keys inside IsSegmentChange,
                // after the login flags, so the values left at the end are the ones set there.
                EquityBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CmSegmentKey));
                DerBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.FndSegmentKey));
                CurBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CurSegmentKey));
                CommodityBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CdsSegmentKey));
                BOWuserIdTag = CommonMessage.BowUserId;
                IsSegmentChange();
                // The saved BOW user id is stored on MainWindowVM and shown upper-cased. A missing
                // or empty setting leaves the BOW user box empty.
                MainWindowVM.GetInstance.BOWuserid = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BOWUserIDKey);
                if (!string.IsNullOrEmpty(MainWindowVM.GetInstance.BOWuserid))
                {
                    BOWUserID = MainWindowVM.GetInstance.BOWuserid.ToUpper();
                }
                else
                {
                    BOWUserID = string.Empty;
                }
            }
            else
            {
                if (Globals.GETInstance.IsBowTerminal && Globals.GETInstance.IsZalvitroTerminal)
                {
                    MaxLength_Inst = 10;
                    // ZALVITRO BOW terminals use a member field of 4 characters. NSE BOW terminals use
                    // 5.
                    MembernstMaxLength = 4;
                    MemberInstId = CommonMessage.TerminalInstitutional;
                    VisibleINSTControl = CommonMessage.VisibilityHidden;
                    VisibleTWSControl = CommonMessage.VisibilityVisible;
                    TraderDealerIdTag = CommonMessage.UserTrader;
                    BOWuserIdTag = CommonMessage.BowUserId;
                    IsSegmentChange();
                    MainWindowVM.GetInstance.BOWuserid = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BOWUserIDKey);
                    if (!string.IsNullOrEmpty(MainWindowVM.GetInstance.BOWuserid))
                    {
                        BOWUserID = MainWindowVM.GetInstance.BOWuserid.ToUpper();
                    }
                    else
                    {
                        BOWUserID = string.Empty;
                    }
                }
                else if ( ! (Globals.GETInstance.IsZalvitroTerminal) && Globals.GETInstance.IsBowTerminal)
                {
                    MaxLength_Inst = 10;
                    MembernstMaxLength = 5;
                    MemberInstId = CommonMessage.TerminalInstitutional;
                    VisibleINSTControl = CommonMessage.VisibilityHidden;
                    VisibleTWSControl = CommonMessage.VisibilityVisible;
                    TraderDealerIdTag = CommonMessage.UserTrader;
                    BOWuserIdTag = CommonMessage.BowUserId;
                    IsSegmentChange();
                    MainWindowVM.GetInstance.BOWuserid = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BOWUserIDKey);
                    if (!string.IsNullOrEmpty(MainWindowVM.GetInstance.BOWuserid))
                    {
                        BOWUserID = MainWindowVM.GetInstance.BOWuserid.ToUpper();
                    }
                    else
                    {
                        BOWUserID = string.Empty;
                    }
                }
                else
                {
                    // Remaining terminals are non-BOW, institutional or not. They get no BOW user
                    // id from settings.
                    MaxLength_Inst = 10;
                    MembernstMaxLength = 4;
                    MemberInstId = CommonMessage.TerminalInstitutional;
                    VisibleINSTControl = CommonMessage.VisibilityHidden;
                    VisibleTWSControl = CommonMessage.VisibilityVisible;
                    TraderDealerIdTag = CommonMessage.UserTrader;
                    BOWuserIdTag = CommonMessage.BowUserId;
                    IsSegmentChange();
                }
            }
                
        }
        internal void ISBowAllowedLogout()
        {
            // Applies enables and visibility for the current IsLoggedIN flag. When logged in, id
            // and login inputs are off and the BOW password box and logoff button are on; when
            // logged out, the reverse. The BOW login button is hidden in all four cases.
            if (Globals.GETInstance.IsInstTerminal)
            {
                SegChecksHide = CommonMessage.VisibilityVisible;
                if (Globals.GETInstance.IsLoggedIN)
                {
                    txtMemberEnability = false;
                    txtLoginEnability = false;
                    txtIsInstLoginEnability = false;
                    LoginEnabilityOpp = true;
                    BowPasswordEnable = true;
                    ToggleLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleBowLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleLogOffVisibility = CommonMessage.VisibilityVisible;
                }
                else
                {
                    txtMemberEnability = true;
                    // A logged-out institutional terminal keeps txtIsInstLoginEnability off,
                    // unlike the non-institutional case below.
                    txtIsInstLoginEnability = false;
                    txtLoginEnability = true;
                    LoginEnabilityOpp = false;
                    BowPasswordEnable = false;
                    ToggleBowLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleLogInVisibility = CommonMessage.VisibilityVisible;
                    ToggleLogOffVisibility = CommonMessage.VisibilityHidden;
                }
            }
            else
            {
                SegChecksHide = CommonMessage.VisibilityHidden;
                if (Globals.GETInstance.IsLoggedIN)
                {
                    txtMemberEnability = false;
                    txtLoginEnability = false;
                    txtIsInstLoginEnability = false;
                    LoginEnabilityOpp = true;
                    BowPasswordEnable = true;
                    ToggleBowLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleLogOffVisibility = CommonMessage.VisibilityVisible;
                }
                else
                {
                    txtMemberEnability = true;
                    txtIsInstLoginEnability = true;
                    txtLoginEnability = true;
                    LoginEnabilityOpp = false;
                    BowPasswordEnable = false;
                    ToggleBowLogInVisibility = CommonMessage.VisibilityHidden;
                    ToggleLogInVisibility = CommonMessage.VisibilityVisible;
                    ToggleLogOffVisibility = CommonMessage.VisibilityHidden;
                }
            }

        }

        internal void SetUserRightsToggle()
        {
            // Reloads the rights list, then marks entry i checked when bit i of UserAssignedRights
            // is set. Example: a mask of 5 (binary 101) checks entries 0 and 2 and unchecks entry
            // 1.
            CommonFrontEnd.ViewModel.Institution.InstitutionAccessRightsViewModel.LoadRightsList();
            // With a mask of 0 or an empty list the loop is skipped, and the entries keep whatever
            // LoadRightsList gave them.
            if (UserAssignedRights > 0 && CommonFrontEnd.ViewModel.Institution.InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory.Count > 0)
            {
                for (int i = 0; i < CommonFrontEnd.ViewModel.Institution.InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory.Count; i++)
                {
                    CommonFrontEnd.ViewModel.Institution.InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[i].LstInstRightIsChecked = (((UserAssignedRights) & (1 << (i))) == (1 << (i))) ? true : false;
                }
            }
        }
        /// <summary>
        /// Method to Close window on esc key
        /// </summary>
        /// <param name="obj"></param>
        private void ExecuteCloseWindowsOnEscape(object obj)
        {
            // Re-reads the window in case the cached reference is stale. It is passed to
            // SetWindowsLocation and hidden rather than closed, so the same window and view model
            // serve the next showing.
            windowLoginScreen = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();

            CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(windowLoginScreen);
            CommonFunctions.RemoveFromWindowsDict(windowLoginScreen?.Name);
            windowLoginScreen?.Hide();

            // Returns both password areas to masked mode so the next showing starts masked. The
            // plain-text fields keep their contents.
            LectorImage = CommonMessage.EyeMask;
            BowLectorImage = CommonMessage.EyeMask;
            txtVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;
            txtBowVisiblePasswordboxVisibility = CommonMessage.VisibilityHidden;

            txtPasswordboxVisibility = CommonMessage.VisibilityVisible;
            txtBowPasswordboxVisibility = CommonMessage.VisibilityVisible;

            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        /// <summary>
        /// Method to lock the application
        /// </summary>
        /// <param name="obj"></param>
        private void Exe_btn_LockMe(object obj)
        {
            MainWindowVM.GetInstance.LockMe();
        }

        /// <summary>
        /// Method to send the login request
        /// </summary>
        /// <param name="obj"></param>
        private void Btn_Login_Click(object obj)
        {
            try
            {
                // Three paths: institutional terminals send an INST authentication request,
                // non-ZALVITRO terminals hand off to CheckBoltAdminRegistered, and ZALVITRO
                // terminals send a registration followed by a logon. Any exception, including a
                // failed number conversion, is logged by the catch at the end.
                if (Globals.GETInstance.IsInstTerminal)
                {
                    // Inputs are disabled while the request is prepared, and each early return
                    // below re-enables some of them.
                    txtLoginEnability = false;
                    txtIsInstLoginEnability = false;
                    string password;
                    PasswordBox oPasswordBox = obj as PasswordBox;
                    // When the password is shown in plain text, that text is copied into the
                    // PasswordBox first, so both hold the same value before it is read.
                    if (Convert.ToString(txtVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                    {
                        oPasswordBox.Password = txtVisiblePasswordbox;
                        // The trimmed password is kept in the session as DecryptedPassword, and
                        // Btn_LogOff_Click later sends it with the logoff request.
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }
                    else
                    {
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }

                    // MemberInstId and TraderDealerIdTag serve only as field labels inside the
                    // validation messages.
                    bool ok = IsFieldAreValid(password, MemberInstId, TraderDealerIdTag);

                    if (!ok)
                    {
                        // Only the login button is re-enabled here; txtIsInstLoginEnability stays
                        // off after a failed institutional check.
                        txtLoginEnability = true;
                        return;
                    }

                    var window = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                    // Copies the entered BOW user id and the stored mapping to MainWindowVM before
                    // the BOW fields are checked.
                    MainWindowVM.GetInstance.BOWuserid = LoginScreenVM.GETInstanceLogin.BOWUserID;
                    MainWindowVM.GetInstance.BowMappingId = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey);

                    oPasswordBox = obj as PasswordBox;
                    // The BOW password comes from the visible text box when unmasked, or from the
                    // window's PasswordBowBox otherwise, which needs the LoginScreen to be open.
                    if (Convert.ToString(txtBowVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                    {
                        Globals.GETInstance.BowDecryptedPassword = txtBowVisiblePasswordbox.Trim();
                        Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                    }
                    else
                    {
                        Globals.GETInstance.BowDecryptedPassword = window.PasswordBowBox.Password.Trim();
                        Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                    }

                    // Institutional logins always require BOW credentials. On the other two paths
                    // the same checks run only when the BOW area is visible.
                    if (string.IsNullOrWhiteSpace(BOWUserID))
                    {
                        MessageBox.Show(CommonMessage.BOWUserID, CommonMessage.UserInputRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtLoginEnability = true;
                        return;
                    }
                    if (string.IsNullOrWhiteSpace(Bowpwd))
                    {
                        MessageBox.Show(CommonMessage.BOWpassword, CommonMessage.PasswordRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtLoginEnability = true;
                        return;
                    }

                    // A member id outside Int32 or a trader id above 65535 makes these conversions
                    // throw, and the catch at the end logs it.
                    Globals.GETInstance.InstId = Convert.ToInt32(MemberID);
                    Globals.GETInstance.DealerId = Convert.ToUInt16(TraderID);
                    EAuthenticationINSTRequest _oLogonRequest = new EAuthenticationINSTRequest();
                    // Target ids and RandomKey are fixed values; only the source ids and the
                    // password come from the form.
                    _oLogonRequest.TargetMember = -1;
                    _oLogonRequest.TargetTrader = -1;
                    _oLogonRequest.SourceMember = Globals.GETInstance.InstId;
                    _oLogonRequest.RandomKey = 0;
                    _oLogonRequest.SourceTrader = Globals.GETInstance.DealerId;
                    _oLogonRequest.Password = password;
                    // The role depends on DealerId, so it is assigned after DealerId is stored
                    // above.
                    AssignInstTerminalRole();
                    // The memory, socket client and receive loop are started only when no
                    // connection is up, so a repeated login reuses the existing connection.
                    if (!Globals.GETInstance.IsScocketConnected)
                    {
                        MemoryManager.InitializeDefaultMemory();
                        MemoryManager.AsynchronousClient.StartClient();
                        ReceiverController oReceiver = new ReceiverController();
                        oReceiver.ReceiveMessage();
                    }
                    // IsInstSocketConnected is cleared before the logon request is processed.
                    Globals.GETInstance.IsInstSocketConnected = false;
                    INSTAuthenticationProcessor processor = new INSTAuthenticationProcessor();
                    processor.ProcessLogonRequest(_oLogonRequest);
                }
                else if (!Globals.GETInstance.IsZalvitroTerminal)
                {
                    // On this path the connection is opened before validation, so it starts even
                    // when the checks below fail.
                    if (!Globals.GETInstance.IsScocketConnected)
                    {
                        MemoryManager.InitializeDefaultMemory();
                        MemoryManager.AsynchronousClient.StartClient();
                        ReceiverController oReceiver = new ReceiverController();
                        oReceiver.ReceiveMessage();
                    }
                    txtBowMemberEnability = false;
                    txtBowLoginEnability = false;
                    txtLoginEnability = false;
                    txtIsInstLoginEnability = false;

                    string password;
                    PasswordBox oPasswordBox = obj as PasswordBox;
                    if (Convert.ToString(txtVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                    {
                        oPasswordBox.Password = txtVisiblePasswordbox;
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }
                    else
                    {
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }

                    bool ok = IsFieldAreValid(password, MemberInstId, TraderDealerIdTag);

                    if (!ok)
                    {
                        // A failed check re-enables the BOW, institutional, member and login
                        // inputs, so the user can correct the entry and try again.
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtIsInstLoginEnability = true;
                        // This branch only runs when IsZalvitroTerminal is false, so the else part
                        // never executes here.
                        if(Globals.GETInstance.IsZalvitroTerminal == false)
                        {
                            txtMemberEnability = true;
                            txtLoginEnability = true;
                        }
                        else
                        {
                            txtLoginEnability = false;
                        }
                        return;
                    }

                    Globals.GETInstance.InstId = Convert.ToInt32(MemberID);
                    Globals.GETInstance.DealerId = Convert.ToUInt16(TraderID);

                    var window = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                    MainWindowVM.GetInstance.BOWuserid = LoginScreenVM.GETInstanceLogin.BOWUserID;
                    MainWindowVM.GetInstance.BowMappingId = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey);

                    // BOW credentials are checked only when the BOW area is visible;
                    // txtTraderId_TextChanged_Click hides it when trader id zero is entered.
                    if (BowVisibility == CommonMessage.VisibilityVisible)
                    {
                        oPasswordBox = obj as PasswordBox;
                        if (Convert.ToString(txtBowVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                        {
                            Globals.GETInstance.BowDecryptedPassword = txtBowVisiblePasswordbox.Trim();
                            Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                        }
                        else
                        {
                            Globals.GETInstance.BowDecryptedPassword = window.PasswordBowBox.Password.Trim();
                            Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                        }

                        if (string.IsNullOrWhiteSpace(BOWUserID))
                        {
                            MessageBox.Show(CommonMessage.BOWUserID, CommonMessage.UserInputRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                            txtBowMemberEnability = true;
                            txtBowLoginEnability = true;
                            txtLoginEnability = true;
                            return;
                        }
                        if (string.IsNullOrWhiteSpace(Bowpwd))
                        {
                            MessageBox.Show(CommonMessage.BOWpassword, CommonMessage.PasswordRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                            txtBowMemberEnability = true;
                            txtBowLoginEnability = true;
                            txtLoginEnability = true;
                            return;
                        }
                    }
                    // The session keeps trader and member ids as UInt16, so values above 65535
                    // throw here and go to the catch.
                    Globals.GETInstance.TraderId = Convert.ToUInt16(TraderID);
                    Globals.GETInstance.MemberId = Convert.ToUInt16(MemberID);
                    // AssignRole reads the session TraderId, so it has to follow the assignment
                    // above.
                    AssignRole();
                    // On the NSE path, this call replaces the direct logon request. Registration
                    // and logon are sent only on the ZALVITRO path below.
                    MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                }
                else
                {
                    // ZALVITRO path. The fields are disabled and the password is read as on the
                    // other paths, but the socket is set up only on the first login further down.
                    txtBowMemberEnability = false;
                    txtBowLoginEnability = false;
                    txtLoginEnability = false;
                    txtIsInstLoginEnability = false;

                    string password;
                    PasswordBox oPasswordBox = obj as PasswordBox;
                    if (Convert.ToString(txtVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                    {
                        oPasswordBox.Password = txtVisiblePasswordbox;
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }
                    else
                    {
                        Globals.GETInstance.DecryptedPassword = oPasswordBox.Password.Trim();
                        password = Globals.GETInstance.DecryptedPassword;
                    }

                    bool ok = IsFieldAreValid(password, MemberInstId, TraderDealerIdTag);

                    if (!ok)
                    {
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtIsInstLoginEnability = true;
                        txtLoginEnability = true;
                        return;
                    }

                    Globals.GETInstance.InstId = Convert.ToInt32(MemberID);
                    Globals.GETInstance.DealerId = Convert.ToUInt16(TraderID);

                    var window = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                    MainWindowVM.GetInstance.BOWuserid = LoginScreenVM.GETInstanceLogin.BOWUserID;
                    MainWindowVM.GetInstance.BowMappingId = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey);

                    if (BowVisibility == CommonMessage.VisibilityVisible)
                    {
                        oPasswordBox = obj as PasswordBox;
                        if (Convert.ToString(txtBowVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                        {
                            Globals.GETInstance.BowDecryptedPassword = txtBowVisiblePasswordbox.Trim();
                            Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                        }
                        else
                        {
                            Globals.GETInstance.BowDecryptedPassword = window.PasswordBowBox.Password.Trim();
                            Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                        }

                        if (string.IsNullOrWhiteSpace(BOWUserID))
                        {
                            MessageBox.Show(CommonMessage.BOWUserID, CommonMessage.UserInputRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                            txtBowMemberEnability = true;
                            txtBowLoginEnability = true;
                            txtLoginEnability = true;
                            return;
                        }
                        if (string.IsNullOrWhiteSpace(Bowpwd))
                        {
                            MessageBox.Show(CommonMessage.BOWpassword, CommonMessage.PasswordRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                            txtBowMemberEnability = true;
                            txtBowLoginEnability = true;
                            txtLoginEnability = true;
                            return;
                        }

                        // The stored mapping has the form member/trader/BOW user, as written
                        // below. For example "101/7/ABC" splits into member "101", trader "7" and
                        // user "ABC". Indexes 1 and 2 must exist; otherwise the exception goes to
                        // the outer catch.
                        if (!string.IsNullOrWhiteSpace(MainWindowVM.GetInstance.BowMappingId))
                        {
                            string[] _mappingIds = MainWindowVM.GetInstance.BowMappingId.Split('/');
                            // When the mapping is for this trader id but names a different BOW
                            // user, the user is asked whether to switch. A different trader id
                            // skips the question.
                            if (_mappingIds[1] == TraderID)
                            {
                                if (_mappingIds[2].ToUpper() != MainWindowVM.GetInstance.BOWuserid.ToUpper())
                                {
                                    MessageBoxResult dr = MessageBox.Show("You have logged with Other Terminal UserId " + _mappingIds[0] + "/" + _mappingIds[1] + " - " + _mappingIds[2].ToUpper() + " \n You can't login with this UserId on this Terminal.Do you want to login with another UserId ?", "Other Terminal Login", MessageBoxButton.YesNo, MessageBoxImage.Warning);

                                    // No: if the window is open, the BOW inputs are reset to the
                                    // mapped user, the BOW password is cleared and the handler
                                    // returns without logging in.
                                    if (dr == MessageBoxResult.No)
                                    {
                                        if (window != null)
                                        {
                                            window?.Focus();
                                            txtBowMemberEnability = true;
                                            txtBowLoginEnability = true;
                                            window.PasswordBowBox.Clear();
                                            txtBowVisiblePasswordbox = string.Empty;
                                            LoginScreenVM.GETInstanceLogin.BOWUserID = _mappingIds[2].ToUpper();
                                            LoginScreenVM.GETInstanceLogin.ToggleBowLogInVisibility = CommonMessage.VisibilityHidden;
                                            LoginScreenVM.GETInstanceLogin.ToggleLogInVisibility = CommonMessage.VisibilityVisible;
                                            LoginScreenVM.GETInstanceLogin.ToggleLogOffVisibility = CommonMessage.VisibilityHidden;
                                            LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = true;
                                            LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = true;
                                            LoginScreenVM.GETInstanceLogin.txtLoginEnability = true;
                                            return;
                                        }
                                        else
                                        {
                                            window = new LoginScreen();
                                            window.Activate();
                                            window.Show();
                                            CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(window);
                                        }
                                    }
                                    else
                                    {
                                        // Yes: records the new member/trader/user mapping and BOW
                                        // user id as the saved defaults.
                                        MainWindowVM.parser.AddSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey, MemberID + "/" + TraderID + "/" + BOWUserID.ToString());
                                        MainWindowVM.parser.AddSetting(CommonMessage.LoginConfigSection, CommonMessage.BOWUserIDKey, BOWUserID.ToString());
                                    }
                                }
                            }
                            else
                            {
                                // BOWuserid was copied from BOWUserID above, so this keeps the
                                // entered user and password for a trader id that has no mapping.
                                LoginScreenVM.GETInstanceLogin.BOWUserID = MainWindowVM.GetInstance.BOWuserid;
                                LoginScreenVM.GETInstanceLogin.Bowpwd = Bowpwd;
                            }
                        }
                        // Every path that did not return reaches this write, so the saved mapping
                        // ends up as the current member, trader and BOW user.
                        MainWindowVM.parser.AddSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey, MemberID + "/" + TraderID + "/" + BOWUserID.ToString());
                        MainWindowVM.parser.AddSetting(CommonMessage.LoginConfigSection, CommonMessage.BOWUserIDKey, BOWUserID.ToString());
                    }
                    // Same order as the NSE path: ids go into the session first, then AssignRole
                    // reads TraderId.
                    Globals.GETInstance.TraderId = Convert.ToUInt16(TraderID);
                    Globals.GETInstance.MemberId = Convert.ToUInt16(MemberID);
                    AssignRole();
                    RWException oRWException = null;
                    // Only the first ZALVITRO login initialises memory and starts the client and
                    // receiver. Both branches then send a registration and a logon in that order.
                    if (firstTime == 0)
                    {
                        firstTime++;
                        MemoryManager.InitializeDefaultMemory();
                        LogonRequest _oLogonRequest = new LogonRequest();
                        MemoryManager.AsynchronousClient.StartClient();

                        ReceiverController oReceiver = new ReceiverController();
                        oReceiver.ReceiveMessage();
                        // The same LogonRequest is reused. CreateRegistrationRequest fills the
                        // member and trader ids and the registration is sent; CreateLoginRequest
                        // then adds the password, segments and OTP type before the logon is sent.
                        CreateRegistrationRequest(ref _oLogonRequest);
                        oRWException = new RWException(new UserRegistration());
                        oRWException.ProcessRequest(_oLogonRequest);
                        CreateLoginRequest(password, ref _oLogonRequest);
                        oRWException = new RWException(new LogOn());
                        oRWException.ProcessRequest(_oLogonRequest);
                    }
                    else
                    {
                        LogonRequest _oLogonRequest = new LogonRequest();
                        CreateRegistrationRequest(ref _oLogonRequest);
                        oRWException = new RWException(new UserRegistration());
                        oRWException.ProcessRequest(_oLogonRequest);
                        CreateLoginRequest(password, ref _oLogonRequest);
                        oRWException = new RWException(new LogOn());
                        oRWException.ProcessRequest(_oLogonRequest);
                    }
                }
            }
            catch (Exception ex)
            {
               ExceptionUtility.LogError(ex, -1, "LoginScreenVM.btnLogin_OnClick");
            }
        }

        private void Btn_BowLogin_Click(object obj)
        {
            try
            {
                // Sends only the BOW logon. The BOW inputs are disabled first, and the checks
                // below re-enable them on failure.
                txtBowMemberEnability = false;
                txtBowLoginEnability = false;

                var window = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                // Takes the BOW password from the plain-text box when it is shown, otherwise from
                // PasswordBowBox, which needs the LoginScreen to be open.
                if (Convert.ToString(txtBowVisiblePasswordboxVisibility) == CommonMessage.VisibilityVisible)
                {
                    Globals.GETInstance.BowDecryptedPassword = txtBowVisiblePasswordbox;
                    Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                }
                else
                {
                    Globals.GETInstance.BowDecryptedPassword = window.PasswordBowBox.Password.Trim();
                    Bowpwd = Globals.GETInstance.BowDecryptedPassword;
                }

                // User id and password are checked only when the BOW area is visible, so a hidden
                // area sends whatever values are already stored.
                if (Convert.ToString(BowVisibility) == CommonMessage.VisibilityVisible)
                {
                    if (string.IsNullOrWhiteSpace(BOWUserID))
                    {
                        MessageBox.Show(CommonMessage.UserIdRequired, CommonMessage.UserInputRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtLoginEnability = true;
                        return;
                    }
                    if (string.IsNullOrWhiteSpace(Bowpwd))
                    {
                        MessageBox.Show(CommonMessage.BowpasswordRequired, CommonMessage.PasswordRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                        txtBowMemberEnability = true;
                        txtBowLoginEnability = true;
                        txtLoginEnability = true;
                        return;
                    }
                }
                // The processor is kept on MainWindowVM, so its connection is started on the first
                // BOW login and reused by later ones.
                if (MainWindowVM.oBowProcessorRequest == null)
                {
                    MainWindowVM.oBowProcessorRequest = new BowProcessor();
                    MainWindowVM.oBowProcessorRequest.StartNseEqtConnection();
                }
                if(MainWindowVM.oBowProcessorRequest != null) MainWindowVM.oBowProcessorRequest.BowLogOnRequest();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.btnBowLogin_OnClick");
            }
        }        

        /// <summary>
        /// Method to Open Password window
        /// </summary>
        /// <param name="obj"></param>
        private void ChangePasswordExecute(object obj)
        {
            OpenPasswordWindow();
        }

        /// <summary>
        /// Method to Open BOW Password window
        /// </summary>
        /// <param name="obj"></param>
        private void ChangeBowPasswordExecute(object obj)
        {
            OpenBOwPasswordWindow();
        }
       

        /// <summary>
        /// Methd to Create BOW Login Request  
        /// </summary>
        public void CreateBowLoginRequest(ref BowLogonRequest oLogonRequest)
        {
            try
            {
                if (oLogonRequest != null)
                {
                    // Reads BOWUserID and Bowpwd from this view model, so a login handler must
                    // have stored them first. A null request is left untouched.
                    oLogonRequest.BowUserID = BOWUserID;
                    // The BOW password is the value read at login from whichever password box
                    // was shown.
                    oLogonRequest.BowPassword = Bowpwd;
                    oLogonRequest.BOWTodaysDateTime = Globals.GETInstance.TodaysDateTime;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.CreateLoginRequest");
            }
        }

        /// <summary>
        /// Methd to Create Login Request  
        /// </summary>
        public void CreateLoginRequest(string pwd, ref LogonRequest oLogonRequest)
        {
            try
            {
                // Copies the current static segment flags, the password passed in, and the session
                // TraderId and MemberId. The login handlers and CreateRegistrationRequest put
                // those ids in the session beforehand.
                oLogonRequest.EquitySegChk = EquitySegChk;
                oLogonRequest.COMSegChk = COMSegChk;
                oLogonRequest.CurSegChk = CurSegChk;
                oLogonRequest.Password = pwd;
                oLogonRequest.TraderID = Globals.GETInstance.TraderId;
                oLogonRequest.MemberID = Globals.GETInstance.MemberId;
                // The request type changes only when IsOTPBYPASS is exactly "YES"
                // (case-sensitive). Any other value leaves the type the request was constructed
                // with.
                if (Globals.GETInstance.IsOTPBYPASS == "YES")
                {
                    oLogonRequest.RequestType = Enumerations.DataType.OtpLogon.ToString();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.CreateLoginRequest");
            }
        }

        /// <summary>
        /// Methd to Create LogOff Request  
        /// </summary>
        public void CreateLogOffRequest(string pwd, ref LogOffRequest oLogOffRequest)
        {
            try
            {
                // Logoff carries the segment flags as they stand at logoff time, so changing the
                // check boxes after login changes what is sent.
                oLogOffRequest.Password = pwd;
                oLogOffRequest.EquitySegChk = EquitySegChk;
                oLogOffRequest.COMSegChk = COMSegChk;
                oLogOffRequest.CurSegChk = CurSegChk;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.CreateLoginRequest");
            }
        }

        /// <summary>
        /// Method to set the values for Registration Class
        /// </summary>
        /// <param name="oLogonRequest"></param>
        public void CreateRegistrationRequest(ref LogonRequest oLogonRequest)
        {
            try
            {
                if (oLogonRequest != null)
                {
                    // The chained assignment stores each converted id in the session and in the
                    // request together. A conversion error stops at the failing field and is
                    // logged.
                    oLogonRequest.MemberID = Globals.GETInstance.MemberId = Convert.ToUInt16(MemberID);
                    oLogonRequest.TraderID = Globals.GETInstance.TraderId = Convert.ToUInt16(TraderID);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.CreateRegistrationRequest");
            }
        }

        /// <summary>
        /// Method to load the segment checks from the settings
        /// </summary>
        private void IsSegmentChange()
        {
            // Loads ids and segment flags from the local ini. The login flags are set first, and
            // each may force its broadcast flag on; then the broadcast flags load, and a false one
            // clears its login flag. Example: EQX true and CM segment false leave EquitySegChk
            // false.
            MemberID = parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.MemberIdKey);
            TraderID = parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.TraderIdKey);
            // Convert.ToBoolean accepts only true or false text, case-insensitive, and reads null
            // as false. The outer session write repeats what the setter already did, and a later
            // broadcast reset still updates the session through the setter.
            Globals.GETInstance.IsEQXChecked = EquitySegChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.EQXKey));
            Globals.GETInstance.IsCOMConnected = COMSegChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.COMKey));
            Globals.GETInstance.IsCURChecked = CurSegChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CURACTKey));
            EquityBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CmSegmentKey));
            DerBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.FndSegmentKey));
            CurBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CurSegmentKey));
            CommodityBrdChk = Convert.ToBoolean(parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.CdsSegmentKey));
            // A non-ZALVITRO BOW terminal that is not institutional always ends up with equity only,
            // whatever the ini file holds.
            if (Globals.GETInstance.IsBowTerminal && !Globals.GETInstance.IsZalvitroTerminal && !Globals.GETInstance.IsInstTerminal)
            {
                // Forced values go through the setters, so the session flags and login status
                // follow these values as well.
                EquitySegChk = true;
                COMSegChk = false;
                CurSegChk  = false;
                EquityBrdChk = true;
                DerBrdChk = false;
                CurBrdChk  = false;
                CommodityBrdChk = false;
            }
        }

        /// <summary>
        /// method to Check Binding fields are valid or not
        /// </summary>
        /// <returns></returns>
        private bool IsFieldAreValid(string passwordBox, string instMemberId, string instTraderId)
        {
            // Checks run in a fixed order and stop at the first failure, which shows a message
            // and, on institutional terminals, writes the institute error log. The first argument
            // is the password; the other two are only labels for the messages.
            string terminalInstitutional = string.Empty;
            string strErrorDesc = string.Empty;
            string strErrorFldName = string.Empty;
            string strErrorFldValue = string.Empty;
            if (!(Globals.GETInstance.IsInstTerminal))
            {
                // Non-institutional terminals need at least one of equity, commodity or currency
                // login checked; the broadcast flags do not count.
                if ((!EquitySegChk) && (!COMSegChk) && (!CurSegChk))
                {
                    MessageBox.Show(CommonMessage.SelectAnySegment, CommonMessage.SegmentCheckBoxRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return false;
                }
            }
            if (string.IsNullOrWhiteSpace(MemberID))
            {
                MessageBox.Show(InstitutionMessage.PleaseEnter + instMemberId, instMemberId + InstitutionMessage.IsRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if (Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.UserMemberEmpty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                     Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instMemberId, GlobalConstants.Zero, GlobalConstants.Zero);
                }

                return false;
            }
            else if (Globals.GETInstance.IsInstTerminal && Convert.ToInt32(MemberID) < 50000)
            {
                MessageBox.Show(InstitutionMessage.PleaseEnter + instMemberId, instMemberId + InstitutionMessage.IsRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if (Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.UserMemberInvalid + MemberID;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                     Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instMemberId, GlobalConstants.Zero, GlobalConstants.Zero);
                }
                return false;
            }
            else if (!MemberID.All(char.IsDigit))
            {
                MessageBox.Show(InstitutionMessage.NumericValidation + instMemberId, InstitutionMessage.Enter + instMemberId + InstitutionMessage.IsRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if (Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.UserMemberInvalid + MemberID;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                     Enumerations.Severity.FATAL.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.NumericValidation + instMemberId, GlobalConstants.Zero, GlobalConstants.Zero);
                }

                return false;
            }
            else if (!TraderID.All(char.IsDigit))
            {
                MessageBox.Show(InstitutionMessage.NumericValidation + instTraderId, InstitutionMessage.Enter + instTraderId + InstitutionMessage.IsRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if (Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.TraderDealerInvalid + TraderID;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                     Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.NumericValidation + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                }

                return false;
            }
            else if (string.IsNullOrWhiteSpace(TraderID))
            {
                MessageBox.Show(InstitutionMessage.PleaseEnter + instTraderId, instTraderId + InstitutionMessage.IsRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if (Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.TraderDealerEmpty;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                     Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                }

                return false;
            }
            else if (string.IsNullOrWhiteSpace(passwordBox))
            {
                MessageBox.Show(InstitutionMessage.UserPasswordRequired, CommonMessage.PasswordRequired, MessageBoxButton.OK, MessageBoxImage.Warning);
                if(Globals.GETInstance.IsInstTerminal)
                {
                    terminalInstitutional = InstitutionMessage.PasswordEmpty + passwordBox;
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                    Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                }
                return false;
            }
            else if (!Globals.GETInstance.IsZalvitroTerminal && !Globals.GETInstance.IsInstTerminal && !Enumerable.Range(20000,
                20001).Contains(Convert.ToInt32(MemberID)) && Globals.GETInstance.IsBowTerminal)
            {
                MessageBox.Show(CommonMessage.EnterZALVITROMemeber, CommonMessage.ApplicationBOLT, MessageBoxButton.OK, MessageBoxImage.Warning);
                // These range failures are logged to the institute error log on every terminal
                // kind, not only institutional ones.
                terminalInstitutional = InstitutionMessage.UserMemberInvalid + MemberID;
                CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                return false;
            }
            else if (Globals.GETInstance.IsZalvitroTerminal && Enumerable.Range(20000,
                20001).Contains(Convert.ToInt32(MemberID)) && Globals.GETInstance.IsBowTerminal)
            {
                MessageBox.Show(CommonMessage.InvalidZALVITROMemeber, CommonMessage.ApplicationBOLT, MessageBoxButton.OK, MessageBoxImage.Warning);
                terminalInstitutional = InstitutionMessage.UserMemberInvalid + MemberID;
                CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                return false;
            }
            else if (Globals.GETInstance.IsZalvitroTerminal && Enumerable.Range(20000,
                20001).Contains(Convert.ToInt32(MemberID)) && !Globals.GETInstance.IsBowTerminal)
            {
                MessageBox.Show(CommonMessage.InvalidBTCTerminal, CommonMessage.ApplicationBOLT, MessageBoxButton.OK, MessageBoxImage.Warning);
                terminalInstitutional = InstitutionMessage.UserMemberInvalid + MemberID;
                CommonFunctions.WriteIntoInstitueErrorLogFile(Enumerations.EventLogs.BL_Error.ToString(),
                Enumerations.Severity.ERROR.ToString(), terminalInstitutional, strErrorFldName, strErrorFldValue, strErrorDesc, InstitutionMessage.PleaseEnter + instTraderId, GlobalConstants.Zero, GlobalConstants.Zero);
                return false;
            }
            else
                return true;
        }

        /// <summary>
        /// Assign Roles
        /// </summary>
        protected internal void AssignRole()
        {
            // Trader ids equal to GlobalConstants.Zero or GlobalConstants.TwoHundred get the Admin
            // role; every other id is Trader. Btn_LogOff_Click checks this role before writing
            // admin trades.
            if (new int[] {GlobalConstants.Zero, GlobalConstants.TwoHundred}.Any(id => id == Globals.GETInstance.TraderId))
            {
                Globals.GETInstance.Role = Enumerations.Role.Admin.ToString();
            }
            else 
            {
                Globals.GETInstance.Role = Enumerations.Role.Trader.ToString();
            }
        }

        /// <summary>
        /// Assign INST Roles
        /// </summary>
        protected internal void AssignInstTerminalRole()
        {
            // Institutional counterpart of AssignRole. It is keyed on DealerId and gives InstAdmin
            // or InstDealer from the same two ids.
            if (new int[] { GlobalConstants.Zero, GlobalConstants.TwoHundred }.Any(id => id == Globals.GETInstance.DealerId))
            {
                Globals.GETInstance.Role = Enumerations.Role.InstAdmin.ToString();
            }
            else
            {
                Globals.GETInstance.Role = Enumerations.Role.InstDealer.ToString();
            }
        }

        /// <summary>
        /// Start Bolt NSE and ZALVITRO process.
        /// </summary>
        private void StartNSEBolt()
        {
            try
            {
                string exeName;
               
                // IsProxy picks both the process name to kill and the executable to start, so a
                // running instance is replaced rather than duplicated. Only the first process
                // found by that name is killed.
                if (Globals.GETInstance.IsProxy)
                    exeName = CommonMessage.ZalvitroProcessName;
                else
                    exeName = CommonMessage.ProcessName;
                   
                process = Process.GetProcessesByName(exeName).FirstOrDefault();
                if (process != null)
                    process.Kill();
                // The proxy setting chooses the ZALVITRO executable; otherwise the NSE executable is
                // started, with the same run flag in both cases.
                if (Globals.GETInstance.IsProxy)
                    info = new ProcessStartInfo(pathZALVITRO.ToString());
                else
                    info = new ProcessStartInfo(pathNSE.ToString());

                info.Arguments = CommonMessage.RunFlag;
                // The started process replaces the static handle, and any start failure is logged
                // by the catch.
                process = Process.Start(info);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "LoginScreenVM.StartNSEBolt");
            }
        }

        private string _terminalName;

        /// <summary>
        /// Maximum Length of MemberId and TraderId in Inst
        /// </summary>
        private int _maxLengthInst;

        /// <summary>
        /// Bound maximum length, set by ISBowAllowed to 15 on institutional BOW terminals and 10 on
        /// all others.
        /// </summary>
        public int MaxLength_Inst
        {
            get { return _maxLengthInst; }
            set
            {
                _maxLengthInst = value;
                OnPropertyChanged();
            }
        }

        public string InstituteId
        {
            get { return _instituteId; }
            set
            {
                _instituteId = value;
                OnPropertyChanged();
            }
        }

        public string DealerId
        {
            get { return _traderDealerId; }
            set
            {
                _traderDealerId = value;
                OnPropertyChanged();
            }
        }
        #endregion

        #region Events

        private void txtMemberId_TextChanged_Click(object obj)
        {
            // Strips every non-digit from the member id, so "12a3" becomes "123". The setter
            // raises a change, so the box shows the cleaned text; blank input is left as it is.
            if (!String.IsNullOrWhiteSpace(MemberID))
            {
                MemberID = Regex.Replace(MemberID, @"[^0-9]+", string.Empty);
            }
        }
       
        /// <summary>
        /// It is called on Lost Focus Event of Trader Id it checks the BOW terminal and set visibility of segcheck accordingly.
        /// </summary>
        /// <param name="obj"></param>
        private void txtTraderId_TextChanged_Click(object obj)
        {
            // Same digit filtering as the member id, applied before the zero test below.
            if (!String.IsNullOrWhiteSpace(TraderID)) TraderID = Regex.Replace(TraderID, @"[^0-9]+", string.Empty);

            // Trader id zero on a non-institutional BOW terminal means a login without BOW, so the
            // BOW section is hidden. On ZALVITRO, the terminal name switches to Trading.
            if ((TraderID == CommonMessage.ZeroString || TraderID == CommonMessage.ZeroValue) &&
                (!Globals.GETInstance.IsInstTerminal && Globals.GETInstance.IsBowTerminal))
            {
                // Only ZALVITRO switches TerminalName to Trading. On both BOW kinds the BOW area
                // is hidden for a trader id of zero.
                if (Globals.GETInstance.IsZalvitroTerminal)
                    TerminalName = UserTypes.Trading.ToString();
                BowVisibility = CommonMessage.VisibilityHidden;
                BowCredentialsHide = CommonMessage.ZeroString;
            }
            else if (Globals.GETInstance.IsBowTerminal && Globals.GETInstance.IsZalvitroTerminal && !Globals.GETInstance.IsInstTerminal)
            {
                TerminalName = CommonMessage.ZalvitroBolt;
                BowVisibility = CommonMessage.VisibilityVisible;
                BowCredentialsHide = CommonMessage.VisibilityHidden;
                // Reloads the stored mapping on each change. If it belongs to the trader id now
                // typed, the mapped BOW user is filled in; otherwise the BOW user and both BOW
                // password boxes are cleared. The split expects member/trader/user.
                MainWindowVM.GetInstance.BowMappingId = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey);
                if (Globals.GETInstance.IsBowTerminal)
                {
                    if (!string.IsNullOrEmpty(MainWindowVM.GetInstance.BowMappingId))
                    {
                        string[] _mappingIds = MainWindowVM.GetInstance.BowMappingId.Split('/');
                        if (_mappingIds[1] == TraderID)
                        {
                            LoginScreenVM.GETInstanceLogin.BOWUserID = _mappingIds[2].ToUpper();
                        }
                        else
                        {
                            var window = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
                            BOWUserID = string.Empty;
                            txtBowVisiblePasswordbox = string.Empty;
                            window.PasswordBowBox.Clear();
                        }
                    }
                }
            }
            else if (Globals.GETInstance.IsBowTerminal && !Globals.GETInstance.IsInstTerminal && !Globals.GETInstance.IsZalvitroTerminal)
            {
                TerminalName = CommonMessage.NseBolt;
                BowVisibility = CommonMessage.VisibilityVisible;
                BowCredentialsHide = CommonMessage.VisibilityHidden;
                // Same mapping lookup as the ZALVITRO branch, after which the BOW inputs are
                // re-enabled on each trader id change.
                MainWindowVM.GetInstance.BowMappingId = MainWindowVM.parser.GetSetting(CommonMessage.LoginConfigSection, CommonMessage.BowMappingIdKey);
                if (!string.IsNullOrEmpty(MainWindowVM.GetInstance.BowMappingId))
                {
                    string[] _mappingIds = MainWindowVM.GetInstance.BowMappingId.Split('/');
                    if (_mappingIds[1] == TraderID)
                    {
                        LoginScreenVM.GETInstanceLogin.BOWUserID = _mappingIds[2].ToUpper();
                    }
                    else
                    {
                        var window = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
                        BOWUserID = string.Empty;
                        txtBowVisiblePasswordbox = string.Empty;
                        window.PasswordBowBox.Clear();
                    }
                }
                txtBowLoginEnability = true;
                txtBowMemberEnability = true;
            }
        }

        private void PasswordPasswordBox_LostFocus(object obj)
        {
            PasswordBox pb = null;
            // The parameter is matched by its exact type name, so only a plain PasswordBox is
            // read. Its text goes to Password, and its Tag becomes empty or the input-required
            // message for an empty box.
            string type = obj.GetType().Name;
            if (type == "PasswordBox")
            {
                pb = obj as PasswordBox;
                Password = pb.Password;
                if (!string.IsNullOrEmpty(pb.Password))
                    pb.Tag = string.Empty;
                else
                    pb.Tag = CommonMessage.UserInputRequired;
            }

            // Keyboard.IsKeyToggled reports whether Caps Lock is on at this moment, and the hint
            // is set only in that case.
            if (Keyboard.IsKeyToggled(System.Windows.Input.Key.Capital))
            {
                pwdHint = CommonMessage.MissedCapsLock;
            }
        }

        /// <summary>
        /// method to Logout from session
        /// </summary>
        /// <param name="e"></param>
        public void Btn_LogOff_Click(object e)
        {
            // Nothing is sent unless the user answers Yes.
            MessageBoxResult result = MessageBox.Show(RoutingMessage.WarningOnLogOff, WarningMessage.Instance.ControlPanel_CaptionWarning, MessageBoxButton.YesNo, MessageBoxImage.Warning);
            if (result == MessageBoxResult.Yes)
            {
                // Admin trades are written before any logoff request, and this call sits outside
                // the try below.
                if (Globals.GETInstance.Role.ToUpper() == Enumerations.Role.Admin.ToString().ToUpper())
                {
                    MasterSharedMemory.WriteAdminTradesInBinary();
                }
                try
                {
                    // Institutional terminals, or a non-institutional session with an INST login,
                    // close through GenerateInstCloseRequest. Otherwise a LogOff request is built
                    // from the password saved at login and the current segment flags.
                    if (Globals.GETInstance.IsInstTerminal)
                    {
                        MainWindowVM.GenerateInstCloseRequest();
                    }
                    else
                    {
                        LoginEnabilityOpp = false;
                        if (Globals.GETInstance.IsINSTLoggedIN)
                        {
                            MainWindowVM.GenerateInstCloseRequest();
                        }
                        else
                        {
                            RWException processor;
                            var password = Globals.GETInstance.DecryptedPassword;
                            LogOffRequest _oLogOffRequest = new LogOffRequest();
                            CreateLogOffRequest(password, ref _oLogOffRequest);
                            processor = new RWException(new LogOff());
                            processor.ProcessRequest(_oLogOffRequest);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "LoginScreenVM.btnLogOffClick");
                }
            }
        }
        #endregion

        /// <summary>
        /// Static event for static property bindings. Its name and
        /// EventHandler&lt;PropertyChangedEventArgs&gt; signature follow the convention WPF looks
        /// for, and the sender is null because there is no instance.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged;
        private static void SendPropertyChanged(string propertyName)
        {
            StaticPropertyChanged?.Invoke(null, new PropertyChangedEventArgs(propertyName));
        }


        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// CallerMemberName supplies the calling property's name. The handler is copied to a local,
        /// so an unsubscribe between the check and the call cannot leave it null.
        /// </summary>
        private void OnPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                handler(this, e);
            }
        }
    }
}
