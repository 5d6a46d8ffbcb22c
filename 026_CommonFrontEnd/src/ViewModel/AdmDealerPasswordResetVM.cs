/*
 * Backs the dealer password reset window, where an administrator types a trader id and asks for
 * that trader's password to be reset. The Generate command checks the typed id and refuses the
 * session's own DealerId. Otherwise it builds an EChangePWDINSTRequest with empty old and new
 * passwords and passes it to INSTAuthenticationProcessor. User-facing text goes through txtReply.
 * The panel visibilities, default password, confirm password and change-button flag are static, so
 * the view and every instance share them and report changes through StaticPropertyChanged. The
 * constructor reaches into the open AdmDealerPasswordReset window, so that window must exist
 * before any instance, including the one from getInstance, is created.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Login;
using System.Windows.Controls;
using System.Text.RegularExpressions;
namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using CommonVMData = MarketWatch.Shared.SessionData;
    public class AdmDealerPasswordResetVM: BaseViewModel
    {
        /// <summary>
        /// Static, so every instance shares one value; Window_load copies it into the PasswordBox
        /// it is given.
        /// </summary>
        private static string _defaultPwd;
        private string _width = Constants.StartingWidthInPixels;
        private string _txtReply; // is used to show user notification if anything goes wrong or for information
        private string _defaultPasswordHeight = Constants.StartingHeightInPixels;
        private string _leftPosition = Constants.StartingLeftPoositionOnScreeInPixels;
        private string _topPosition = Constants.StartingTopPoositionOnScreeInPixels;

        private static string panelDefaultPwdVisibility;
        /// <summary>
        /// Static properties cannot use the instance notification, so the setter raises
        /// StaticPropertyChanged with the name from Constants. WPF bindings to static properties
        /// listen for a public static event of exactly that name and shape.
        /// </summary>
        public static string PanelDefaultPwdVisibility
        { get { return panelDefaultPwdVisibility; } set { panelDefaultPwdVisibility = value; OnStaticStaticPropertyChanged(Constants.PropPanelDefaultPwdVisibility); } }
        private static string panelNewPwdVisibility;
        private string _traderId;
        public static string PanelNewPwdVisibility
        { get { return panelNewPwdVisibility; } set { panelNewPwdVisibility = value; OnStaticStaticPropertyChanged(Constants.PropPanelNewPwdVisibility); } }
        private static string panelConfirmPwdVisibility;

        private bool _changePasswordEnabled = true; //use to show Change button enabled or not
        private bool _applyBtnEnabled = true;
        private bool _cancelBtnEnabled = true;
        public static string PanelConfirmPwdVisibility
        {
            get { return panelConfirmPwdVisibility; }
            set { panelConfirmPwdVisibility = value; OnStaticStaticPropertyChanged(Constants.PropPanelConfirmPwdVisibility); }
        }
        private string dealerId;
        RelayCommand _generateClick;
        RelayCommand _close;
        RelayCommand _shortCut_Escape;

        public static string DefaultPwd
        { get { return _defaultPwd; } set { _defaultPwd = value; OnStaticStaticPropertyChanged(Constants.PropDefaultPWD); } }

        public string LeftPosition
        { get { return _leftPosition; } set { _leftPosition = value; NotifyPropertyChanged(Constants.PropLeftPosition); } }

        public string TopPosition
        { get { return _topPosition; } set { _topPosition = value; NotifyPropertyChanged(Constants.PropTopPositionT); } }

        public bool ChangePasswordEnabled
        { get { return _changePasswordEnabled; } set { _changePasswordEnabled = value; NotifyPropertyChanged(Constants.PropChangePasswordEnabled); } }

        public bool ApplyBtnEnabled
        { get { return _applyBtnEnabled; } set { _applyBtnEnabled = value; NotifyPropertyChanged(Constants.PropApplyBtnEnabled); } }

        public bool CancelBtnEnabled
        { get { return _cancelBtnEnabled; } set { _cancelBtnEnabled = value; NotifyPropertyChanged(Constants.PropCancelBtnEnabled); } }

        public string Width
        { get { return _width; } set { _width = value; NotifyPropertyChanged(Constants.PropWidth); } }

        public string txtReply
        { get { return _txtReply; } set { _txtReply = value; NotifyPropertyChanged(Constants.Proptxt); } }

        public string Height
        { get { return _defaultPasswordHeight; } set { _defaultPasswordHeight = value; NotifyPropertyChanged(Constants.PropHeight); } }

        private string oldPassword;
        public string OldPassword
        { get { return oldPassword; } set { oldPassword = value; NotifyPropertyChanged("OldPassword"); } }

        private static string confirmPassword;
        public string DealerId
        { get { return dealerId; } set { dealerId = value; NotifyPropertyChanged(Constants.PropDealerId); } }

        public string TraderId
        { get { return _traderId; } set { _traderId = value; NotifyPropertyChanged(Constants.PropTraderId); } }

        public static string ConfirmPassword
        { get { return confirmPassword; } set { confirmPassword = value; OnStaticStaticPropertyChanged(Constants.PropConfirmPW); } }
        private static CommonFrontEnd.View.Login.AdmDealerPasswordReset adminDealerPasswordReset = null;
        /// <summary>
        /// Stored as a string, not a bool, so it holds "True" here and is compared and set as text.
        /// </summary>
        private static string _btnChangeDefaultPasswordEnabled = true.ToString();

        public static string btnChangeDefaultPasswordEnabled
        { get { return _btnChangeDefaultPasswordEnabled; } set { _btnChangeDefaultPasswordEnabled = value; OnStaticStaticPropertyChanged(Constants.BtnChangeDefaultPasswordEnabled); } }
        /// <summary>
        /// Each command is built on the first read and the same RelayCommand is returned after
        /// that.
        /// </summary>
        public RelayCommand btnGenerateClick { get { return _generateClick ?? (_generateClick = new RelayCommand(f => GenerateDefaultPassword(f))); } }
        public RelayCommand btnclose { get { return _close ?? (_close = new RelayCommand(f => ClearAllField(f))); } }
        public RelayCommand ShortCut_Escape { get { return _shortCut_Escape ?? (_shortCut_Escape = new RelayCommand(f => WindowCloseClick(f))); } }
        /// <summary>
        /// Shared instance handed out by getInstance; the constructor is public, so other instances
        /// can exist next to it.
        /// </summary>
        private static AdmDealerPasswordResetVM self;
        private RelayCommand _myLocationChanged;
        private object exchangeAdminResetPasswordRequest;
        private RelayCommand _loadCommand;

        /// <summary>
        /// Starts with an empty delegate, so the Invoke in OnStaticStaticPropertyChanged has a
        /// target even when nothing has subscribed.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public AdmDealerPasswordResetVM()
        {
            // Takes the first open AdmDealerPasswordReset window, and the focus call below needs
            // that window to be open at this point.
            adminDealerPasswordReset = Application.Current.Windows.OfType<AdmDealerPasswordReset>().FirstOrDefault();
            adminDealerPasswordReset.txtDealerCode.Focus();
        }

        public static AdmDealerPasswordResetVM getInstance
        {
            get
            {
                // Created on the first read; every later read returns the same object.
                if (self == null) self = new AdmDealerPasswordResetVM();
                return self;
            }
        }

        /// <summary>
        /// Resets the window to its starting layout: the default-password panel is shown, the new
        /// and confirm panels are hidden, and the change button is enabled again as the text
        /// "True".
        /// </summary>
        public void DefaultHideControls()
        {
            PanelDefaultPwdVisibility = Constants.VisibilityVisible;
            PanelNewPwdVisibility = Constants.VisibilityHidden;
            PanelConfirmPwdVisibility = Constants.VisibilityHidden;
            if (PanelNewPwdVisibility == Constants.VisibilityHidden && PanelConfirmPwdVisibility == Constants.VisibilityHidden && PanelDefaultPwdVisibility == Constants.VisibilityVisible)
            {
                btnChangeDefaultPasswordEnabled = (true).ToString();
            }
        }

        public RelayCommand myLocationChanged { get { return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(f => location_Change(f))); } }
        public object ExchangeAdminResetPasswordRequest { get => exchangeAdminResetPasswordRequest; private set => exchangeAdminResetPasswordRequest = value; }

        private void location_Change(object obj)
        {
        }

        /// <summary>
        /// Bound to btnclose. Whatever the current values are, TraderId and txtReply both end up as
        /// empty strings.
        /// </summary>
        private void ClearAllField(object e)
        {
            location_Change(e);
            if (string.IsNullOrEmpty(TraderId)) TraderId = string.Empty; else TraderId = string.Empty;
            if (string.IsNullOrEmpty(txtReply))
            {
                txtReply = string.Empty;
            }
            else
            {
                txtReply = string.Empty;
            }
        }

        public RelayCommand AdminTraderPasswordResetWindowLoad { get { return _loadCommand ?? (_loadCommand = new RelayCommand(f => Window_load(f))); } }

        /// <summary>
        /// The command parameter must be the PasswordBox itself, or the cast throws
        /// InvalidCastException. PasswordBox.Password cannot be bound in WPF, so the shared
        /// DefaultPwd is pushed into it here.
        /// </summary>
        public void Window_load(object e)
        {
            PasswordBox passwordBox = ((PasswordBox)e);
            passwordBox.Password = DefaultPwd;
        }

        /// <summary>
        /// Same as ClearAllField, except that TraderId is left as it is.
        /// </summary>
        private void ClearFields(object e)
        {
            location_Change(e);
            if (string.IsNullOrEmpty(txtReply))
            {
                txtReply = string.Empty;
            }
            else
            {
                txtReply = string.Empty;
            }
        }

        private void RemoveNonAlphaNumericText(object obj)
        {
            // Removes every match of Constants.NonAlpha from TraderId. Regex.Replace throws
            // ArgumentNullException if TraderId is null.
            TraderId = Regex.Replace(TraderId, Constants.NonAlpha, string.Empty);
        }

        /// <summary>
        /// Worked cases: "" gives ERRMSG009; "12a" fails the uint parse and gives ERRMSG009; the
        /// session's own DealerId gives the own-id message; "1001" sends a request with
        /// RequestInstTraderId 1001. Every refusal returns before a request object is built or
        /// sent.
        /// </summary>
        public void GenerateDefaultPassword(Object e)
        {
            if (string.IsNullOrEmpty(TraderId))
            {
                txtReply = Constants.ERRMSG009;
                return;
            }
            else
            {

                // The administrator cannot reset their own login here. The reply names the entered
                // id and no request is sent. A TraderId that is not a whole number in UInt32 range
                // gets a message and no request is sent.
                uint traderIdValue;
                if (!uint.TryParse(TraderId, out traderIdValue))
                {
                    txtReply = Constants.ERRMSG009;
                    return;
                }
                if (traderIdValue == CommonVMData.GETInstance.DealerId)
                {
                    txtReply = Constants.ModifyDefaultPasswordTouridMsg + TraderId + Constants.DefaultPasswordChangeScreen;
                    return;
                }
                else
                {
                    EChangePWDINSTRequest requ = new EChangePWDINSTRequest();
                    // Target member and target trader go out as -1 and RandomKey as 0. The trader
                    // being reset travels only in RequestInstTraderId, and the sender comes from
                    // the session's InstId and DealerId.
                    requ.TargetMember = -1;
                    requ.TargetTrader = -1;
                    requ.SourceMember = CommonVMData.GETInstance.InstId;
                    requ.RandomKey = 0;
                    requ.SourceTrader = CommonVMData.GETInstance.DealerId;
                    // int accepts fewer values than the uint check above. An id from
                    // 2147483648 to 4294967295 passes that check and then gets a message here,
                    // before any request is sent.
                    int requestTraderId;
                    if (!int.TryParse(TraderId, out requestTraderId))
                    {
                        txtReply = Constants.ERRMSG009;
                        return;
                    }
                    requ.RequestInstTraderId = requestTraderId;
                    // Both password fields are sent empty; this request carries only the id of the
                    // trader to reset.
                    requ.OldPassword = string.Empty;
                    requ.NewPassword = string.Empty;
                    INSTAuthenticationProcessor auth = new INSTAuthenticationProcessor();
                    // The call is synchronous from here, and this method sets no reply text once
                    // the request has been handed over.
                    auth.ProcessChangePWDRequest(requ);
                }
            }
        }

        /// <summary>
        /// Checks run in a fixed order, and the first one that fails sets its message in txtReply
        /// and returns false. For example, "abc" made only of characters from ValidCharString and
        /// not matching PasswordReSearchPattern fails the length check, because 3 &lt; 8. A pass
        /// clears txtReply.
        /// </summary>
        private bool ValidatePassword(string txtOldPassword, string txtNewPassword)
        {
            if (string.IsNullOrEmpty(txtOldPassword))
            {
                txtReply = Constants.ERRMSG014;
                return false;
            }
            else if (string.IsNullOrEmpty(txtNewPassword))
            {
                txtReply = Constants.ERRMSG015;
                return false;
            }
            else if (!txtOldPassword.All(a => Constants.ValidCharString.Contains(a)))
            {
                txtReply = Constants.ERRMSGIllegalCharInOldPassword;
                return false;
            }
            else if (!txtNewPassword.All(c => Constants.ValidCharString.Contains(c)))
            {
                txtReply = Constants.ERRMSGIllegalCharInNewPassword;
                return false;
            }
            else if (Regex.IsMatch(txtNewPassword, Constants.PasswordReSearchPattern))
            {
                txtReply = Constants.ERRMSGIllegalCharInNewPassword;
                return false;
            }
            else if (txtNewPassword.Length < 8)
            {
                txtReply = Constants.Err_PasswordLengthLessThan8;
                return false;
            }
            else
            {
                txtReply = string.Empty;
                return true;
            }
        }
        public void WindowCloseClick(object e)
        {
            // The window is looked up again rather than taken from the static field, so this does
            // nothing if no such window is open.
            var adminTraderPasswordReset = Application.Current.Windows.OfType<AdmDealerPasswordReset>().FirstOrDefault();
            if (adminTraderPasswordReset != null)
            {
                // The window's entry is removed from the shared window dictionary by Name before
                // Close, so the dictionary no longer lists a closed window.
                CommonFunctions.RemoveFromWindowsDict(adminTraderPasswordReset?.Name);
                adminTraderPasswordReset.Close();
            }
        }

        private static void OnStaticStaticPropertyChanged(string propertyName)
        {
            // The sender is null because the change belongs to the type, not to an instance.
            StaticPropertyChanged.Invoke(null, new PropertyChangedEventArgs(propertyName));
        }
    }
}
