/*
 * Backs the change-password window: it holds the window's bound state and turns a click into a
 * checked password-change request. That state covers the window's position, three password fields
 * each with a show/hide toggle, and a shared reply text. ChangePasswordClick collects the old, new
 * and confirm passwords, either from the view's PasswordBoxes or from the visible text fields. It
 * then runs ValidatePasswords, which puts any failure into the reply and an error log, and sends
 * either an INST request or a ClientRequest filled by FillChangePasswordRequest. The reply and the
 * three visible texts are static and raise StaticPropertyChanged, so static ClearPasswordFields
 * and the response action set in the constructor can change them without an instance. CloseWindow
 * clears the fields, writes the position back into the shared configuration and hides the window,
 * and it takes a separate path while the user is grace logged in.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.ViewModel;
using System;
using System.ComponentModel;
using System.Configuration;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Controls;
using 슥;

namespace CommonFrontEnd.ViewModel.Login
{
    // The request sender, Processor.ClientRequest, under another name.
    using 싎 = CommonFrontEnd.Processor.ClientRequest;
    public class ChangePasswordViewModel : INotifyPropertyChanged
    {
        private int cpuCount;

        /// <summary>
        /// Set on every click from the new-password box before validation runs, so it holds the
        /// last value typed even when validation then rejects it.
        /// </summary>
        public static string NewPassword;
        /// <summary>
        /// Static, so the response action, ClearPasswordFields and every instance all read and
        /// write the same reply.
        /// </summary>
        private static string replyTextBox;
        private RelayCommand chgPwdWindowClosing;
        /// <summary>
        /// Plain-text copy of the old password, shown while its show mode is on; static so
        /// ClearPasswordFields can reset it.
        /// </summary>
        private static string visiblePassword;
        private string visiblePasswordVisibility;
        private string passwordVisibility;
        /// <summary>
        /// 15 on an INST terminal and 10 otherwise, set once by SetMaxLength from the constructor.
        /// </summary>
        private int maxLengthInst;
        private static string visibleNewPassword;
        private string visibleNewPasswordVisibility;
        private string newPasswordVisibility;
        private static string visibleConfirmPassword;
        private string visibleConfirmPasswordVisibility;
        private string confirmPasswordVisibility;
        /// <summary>
        /// Image path for the old-password toggle; Show and Hide switch it between two values, and
        /// the constructor starts it at the hidden one.
        /// </summary>
        private string lectorImage;
        private string lectorNewImage;
        private string lectorConfirmImage;
        private string reply;
        private RelayCommand myLocationChangedCommand;
        private RelayCommand changePasswordCommand;
        private RelayCommand closeCommand;
        private RelayCommand oldPwdLectorCommand;
        private RelayCommand confirmPwdLectorCommand;
        private RelayCommand newPwdLectorCommand;

        /// <summary>
        /// Kept as a string for binding; SaveWindowPosition converts it back with Convert.ToInt32
        /// before storing it, so a non-numeric value makes that save throw.
        /// </summary>
        public string LeftPosition
        {
            get
            {
                return leftPosition;
            }
            set
            {
                leftPosition = value;
                NotifyPropertyChanged("LeftPosition");
            }
        }
        public string TopPosition
        {
            get
            {
                return topPosition;
            }
            set
            {
                topPosition = value;
                NotifyPropertyChanged("TopPosition");
            }
        }
        public string Width
        {
            get
            {
                return width;
            }
            set
            {
                width = value;
                NotifyPropertyChanged("Width");
            }
        }
        public string Height
        {
            get
            {
                return height;
            }
            set
            {
                height = value;
                NotifyPropertyChanged("Height");
            }
        }

        /// <summary>
        /// Raises the static StaticPropertyChanged event rather than PropertyChanged, the event WPF
        /// listens to for bindings to static properties.
        /// </summary>
        public static string ReplyTextBox
        {
            get
            {
                return replyTextBox;
            }
            set
            {
                replyTextBox = value;
                NotifyStaticPropertyChanged("ReplyTextBox");
            }
        }

        /// <summary>
        /// Runs CloseWindow, with the binding's command parameter choosing which hide path, if any,
        /// is taken.
        /// </summary>
        public RelayCommand ChgPwdWindowClosing
        {
            get => chgPwdWindowClosing ?? (chgPwdWindowClosing = new RelayCommand(CloseWindow));
        }
        /// <summary>
        /// Replaced by a new ClientRequest on each non-INST send, so it refers only to the most
        /// recent request.
        /// </summary>
        private 싎 changePasswordProcessor = null;
        /// <summary>
        /// Defaults for the four position values; the constructor overwrites all four when the
        /// shared configuration holds a change-password window position.
        /// </summary>
        private string leftPosition = b.wn.싿쌔();
        private string topPosition = b.wn.싰싿();
        private string width = b.wn.싿슧();
        private string height = b.wn.싿싐();
        // The click's own password boxes, made on first use and kept as objects, so that the view
        // model (its checks and the gateway's reply) loads where WPF does not (README, Mended for Mono).
        private object oldBox, newBox, confirmBox;
        /// <summary>
        /// Lazily creates a detached PasswordBox that stands in for the view's box while show mode
        /// is on; ChangePasswordClick may also replace it with the view's own box.
        /// </summary>
        private System.Windows.Controls.PasswordBox oldPasswordBox { get { return (System.Windows.Controls.PasswordBox)(oldBox ?? (oldBox = new System.Windows.Controls.PasswordBox())); } set { oldBox = value; } }
        private System.Windows.Controls.PasswordBox newPasswordBox { get { return (System.Windows.Controls.PasswordBox)(newBox ?? (newBox = new System.Windows.Controls.PasswordBox())); } set { newBox = value; } }
        private System.Windows.Controls.PasswordBox confirmPasswordBox { get { return (System.Windows.Controls.PasswordBox)(confirmBox ?? (confirmBox = new System.Windows.Controls.PasswordBox())); } set { confirmBox = value; } }
        /// <summary>
        /// Puts all three fields into hidden mode, sets the length limit, hooks the gateway reply,
        /// and then loads any saved window position.
        /// </summary>
        public ChangePasswordViewModel()
        {
            // All three toggles start with the same image that the Hide methods assign.
            LectorImage = b.wn.싿슦();
            LectorNewImage = b.wn.싿슦();
            LectorConfirmImage = b.wn.싿슦();
            SetMaxLength();
            // The visible text fields start with the value the Hide methods give them, so
            // ChangePasswordClick first reads from the view's PasswordBoxes.
            txtVisiblePasswordboxVisibility = b.wn.쌢심();
            txtVisibleNewPasswordboxVisibility = b.wn.쌢심();
            txtVisibleConfirmPasswordboxVisibility = b.wn.쌢심();
            // The gateway's answer to the change shows as the window's reply.
            CommonFrontEnd.SharedMemories.MemoryManager.ChangePassordResAction = reply => ReplyTextBox = reply.ReplyMsg;
            // Only when the configuration holds this key, the stored object is non-null, and both
            // its CHGPASSWORD and WNDPOSITION parts exist does the saved position replace the
            // defaults.
            if (CommonFrontEnd.SharedMemories.ConfigurationMasterMemory.ConfigurationDict.ContainsKey(b.wn.싁싨()))
            {
                BoltAppSettingsWindowsPosition wndPosition = new BoltAppSettingsWindowsPosition();
                wndPosition = (BoltAppSettingsWindowsPosition)CommonFrontEnd.SharedMemories.ConfigurationMasterMemory.ConfigurationDict[b.wn.싁싨()];
                if (wndPosition != null && wndPosition.CHGPASSWORD != null && wndPosition.CHGPASSWORD.WNDPOSITION != null)
                {
                    // The stored rectangle maps Down to Height and Right to Width;
                    // SaveWindowPosition writes them back under the same mapping.
                    Height = wndPosition.CHGPASSWORD.WNDPOSITION.Down.ToString();
                    TopPosition = wndPosition.CHGPASSWORD.WNDPOSITION.Top.ToString();
                    LeftPosition = wndPosition.CHGPASSWORD.WNDPOSITION.Left.ToString();
                    Width = wndPosition.CHGPASSWORD.WNDPOSITION.Right.ToString();
                }
            }
            System.Configuration.AppSettingsReader cPU_Cnt = new AppSettingsReader();
            try
            {
                cpuCount = (int)cPU_Cnt.GetValue(b.wn.싿쌈(), typeof(int));
                if (cpuCount == 0)
                {
                    cpuCount = 14;
                }
            }
            catch (Exception)
            {
                cpuCount = 14;
            }
        }
        /// <summary>
        /// An INST terminal allows 15 characters and any other terminal allows 10.
        /// </summary>
        private void SetMaxLength()
        {
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
            {
                MaxLength_Inst = 15;
            }
            else
                MaxLength_Inst = 10;
        }
        /// <summary>
        /// Writes the four bound values back into the same configuration object that the
        /// constructor read, under the same null checks. When the key or a nested part is missing,
        /// nothing is saved. Convert.ToInt32 turns a null string into 0 and throws on text that is
        /// not a number.
        /// </summary>
        private void SaveWindowPosition(object parameter)
        {
            if (CommonFrontEnd.SharedMemories.ConfigurationMasterMemory.ConfigurationDict.ContainsKey(b.wn.싁싨()))
            {
                BoltAppSettingsWindowsPosition wndPosition = (BoltAppSettingsWindowsPosition)CommonFrontEnd.SharedMemories.ConfigurationMasterMemory.ConfigurationDict[b.wn.싁싨()];
                if (wndPosition != null && wndPosition.CHGPASSWORD != null && wndPosition.CHGPASSWORD.WNDPOSITION != null)
                {
                    // Left and Top map directly; Width and Height go into Right and Down.
                    wndPosition.CHGPASSWORD.WNDPOSITION.Left = Convert.ToInt32(LeftPosition);
                    wndPosition.CHGPASSWORD.WNDPOSITION.Top = Convert.ToInt32(TopPosition);
                    wndPosition.CHGPASSWORD.WNDPOSITION.Right = Convert.ToInt32(Width);
                    wndPosition.CHGPASSWORD.WNDPOSITION.Down = Convert.ToInt32(Height);
                }
            }
        }


        ///<summary>
        /// Clear password text boxes
        ///</summary>
        public static void ClearPasswordFields(int clearReply)
        {
            // Finds the first ChangePassword window the application still holds, including a
            // hidden one, and empties its three boxes. When no such window exists, only the static
            // texts below are cleared.
            CommonFrontEnd.View.Login.ChangePassword changePassword = Application.Current.Windows.OfType<CommonFrontEnd.View.Login.ChangePassword>().FirstOrDefault();
            if (changePassword != null)
            {
                if (changePassword.
                    pwdOldPassword != null)
                {
                    changePassword.
                        pwdOldPassword.Password = string.Empty;
                }
                if (changePassword.
                  pwdNewPassword != null)
                {
                    changePassword.
                        pwdNewPassword.Password = string.Empty;
                }
                if (changePassword.
                    pwdConfirmPassword != null)
                {
                    changePassword.
                        pwdConfirmPassword.Password = string.Empty;
                }
            }
            // The visible copies are cleared as well, so a later switch from show to hide cannot
            // copy an old value back into a box.
            txtVisiblePasswordbox = string.Empty;
            txtVisibleNewPasswordbox = string.Empty;
            txtVisibleConfirmPasswordbox = string.Empty;
            // Only the value 1 clears the reply; any other value leaves the last message on
            // screen.
            if (clearReply == 1) ReplyTextBox = string.Empty;
        }
        /// <summary>
        /// Starts with an empty delegate, so the event has at least one handler even before any
        /// binding subscribes.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        /// <summary>
        /// Passes null as sender because the raising properties are static.
        /// </summary>
        private static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged?.Invoke(null, new PropertyChangedEventArgs(propertyName));
        }

        ///<summary>
        /// INotifyPropertyChanged implementation of events
        ///</summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// The default empty name signals to WPF that every property changed; the callers here each
        /// pass one property name.
        /// </summary>
        private void NotifyPropertyChanged(string propertyName = "")
        {
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
        /// <summary>
        /// When not grace logged in, this clears every field and the reply and saves the position,
        /// then hides the window only for one specific parameter value. When grace logged in,
        /// nothing is cleared or saved, and the window is hidden only for a different value, the
        /// one ChangePasswordClick passes. In both cases the INST check at the end still runs.
        /// </summary>
        public void CloseWindow(object parameter)
        {
            if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsGraceLoggedIn)
            {
                // The clearing and the position save happen on every call in this branch, even
                // when the parameter does not lead to hiding the window.
                ClearPasswordFields(1);
                SaveWindowPosition(parameter);
                if (parameter != null && System.Convert.ToString(parameter) == b.wn.쌚슥())
                {
                    ReplyTextBox = String.Empty;
                    CommonFrontEnd.View.Login.ChangePassword window = Application.Current.Windows.OfType<CommonFrontEnd.View.Login.ChangePassword>().FirstOrDefault();
                    if (window != null)
                    {
                        CommonFunctions.RemoveFromWindowsDict(window?.Name);
                        // The window is hidden rather than closed, so it stays in
                        // Application.Current.Windows, where ClearPasswordFields and later calls
                        // can find it again.
                        window.Hide();
                        MainWindowVM.FocusOnMainWindow();
                    }

                }
            }
            else if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsGraceLoggedIn)
            {
                // Reached after a grace login; this path hides the window without clearing the
                // fields or saving the position.
                if (parameter != null && System.Convert.ToString(parameter) == b.wn.쌚싟())
                {
                    CommonFrontEnd.View.Login.ChangePassword window = Application.Current.Windows.OfType<CommonFrontEnd.View.Login.ChangePassword>().FirstOrDefault();
                    if (window != null)
                    {
                        CommonFunctions.RemoveFromWindowsDict(window?.Name);
                        window.Hide();
                        MainWindowVM.FocusOnMainWindow();
                    }
                }
            }

            // On a logged-in INST terminal, and only when an INST auth response has been flagged,
            // this signals AcceptTraderManualEvent so that whatever waits on that event can
            // continue.
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsLoggedIN)
            {
                if (INSTAuthenticationProcessor.IsInstAuthResponse == true)
                {
                    INSTAuthenticationProcessor.IsInstAuthResponse = true;
                    ResetEvents.AcceptTraderManualEvent.Set();
                }
            }
        }
        /// <summary>
        /// Bound to the visible old-password text; ShowOldPassword fills it from the PasswordBox
        /// and HideOldPassword copies it back.
        /// </summary>
        public static string txtVisiblePasswordbox
        {
            get
            {
                return visiblePassword;
            }
            set
            {
                visiblePassword = value;
                NotifyStaticPropertyChanged("txtVisiblePasswordbox");
            }
        }
        /// <summary>
        /// Takes the first of two visibility values in show mode and the second in hide mode.
        /// txtPasswordboxVisibility always holds the other one, so only one of the two controls is
        /// visible at a time.
        /// </summary>
        public string txtVisiblePasswordboxVisibility
        {
            get
            {
                return visiblePasswordVisibility;
            }
            set
            {
                visiblePasswordVisibility = value;
                NotifyPropertyChanged("txtVisiblePasswordboxVisibility");
            }
        }

        public string txtPasswordboxVisibility
        {
            get
            {
                return passwordVisibility;
            }
            set
            {
                passwordVisibility = value;
                NotifyPropertyChanged("txtPasswordboxVisibility");
            }
        }
        /// <summary>
        /// Bound as the password fields' maximum length; changing it raises PropertyChanged so the
        /// view picks up the new limit.
        /// </summary>
        public int MaxLength_Inst
        {
            get
            {
                return maxLengthInst;
            }
            set
            {
                maxLengthInst = value;
                NotifyPropertyChanged("MaxLength_Inst");
            }
        }

        public static string txtVisibleNewPasswordbox
        {
            get
            {
                return visibleNewPassword;
            }
            set
            {
                visibleNewPassword = value;
                NotifyStaticPropertyChanged("txtVisibleNewPasswordbox");
            }
        }
        public string txtVisibleNewPasswordboxVisibility
        {
            get
            {
                return visibleNewPasswordVisibility;
            }
            set
            {
                visibleNewPasswordVisibility = value;
                NotifyPropertyChanged("txtVisibleNewPasswordboxVisibility");
            }
        }

        public string txtNewPasswordboxVisibility
        {
            get
            {
                return newPasswordVisibility;
            }
            set
            {
                newPasswordVisibility = value;
                NotifyPropertyChanged("txtNewPasswordboxVisibility");
            }
        }

        public static string txtVisibleConfirmPasswordbox
        {
            get
            {
                return visibleConfirmPassword;
            }
            set
            {
                visibleConfirmPassword = value;
                NotifyStaticPropertyChanged("txtVisibleConfirmPasswordbox");
            }
        }
        public string txtVisibleConfirmPasswordboxVisibility
        {
            get
            {
                return visibleConfirmPasswordVisibility;
            }
            set
            {
                visibleConfirmPasswordVisibility = value;
                NotifyPropertyChanged("txtVisibleConfirmPasswordboxVisibility");
            }
        }

        public string txtConfirmPasswordboxVisibility
        {
            get
            {
                return confirmPasswordVisibility;
            }
            set
            {
                confirmPasswordVisibility = value;
                NotifyPropertyChanged("txtConfirmPasswordboxVisibility");
            }
        }
        private bool isLectorModeEnabled = false;
        private bool isNewPwdLectorModeEnabled = false;
        private bool isConfirmPwdLectorModeEnabled = false;
        /// <summary>
        /// Reflects the old-password toggle's state; the toggle command reads it after the change,
        /// so true leads to show and false to hide.
        /// </summary>
        public bool IsLectorModeEnabled
        {
            get
            {
                return isLectorModeEnabled;
            }
            set
            {
                isLectorModeEnabled = value;
                NotifyPropertyChanged("IsLectorModeEnabled");
            }
        }

        public bool IsNewPwdLectorModeEnabled
        {
            get
            {
                return isNewPwdLectorModeEnabled;
            }
            set
            {
                isNewPwdLectorModeEnabled = value;
                NotifyPropertyChanged("IsNewPwdLectorModeEnabled");
            }
        }

        public bool IsConfirmPwdLectorModeEnabled
        {
            get
            {
                return isConfirmPwdLectorModeEnabled;
            }
            set
            {
                isConfirmPwdLectorModeEnabled = value;
                NotifyPropertyChanged("IsConfirmPwdLectorModeEnabled");
            }
        }

        /// <summary>
        /// Each of the three toggle images changes on its own, driven only by its field's Show and
        /// Hide methods.
        /// </summary>
        public string LectorImage
        {
            get
            {
                return lectorImage;
            }
            set
            {
                lectorImage = value;
                NotifyPropertyChanged("LectorImage");
            }
        }
        public string LectorNewImage
        {
            get
            {
                return lectorNewImage;
            }
            set
            {
                lectorNewImage = value;
                NotifyPropertyChanged("LectorNewImage");
            }
        }
        public string LectorConfirmImage
        {
            get
            {
                return lectorConfirmImage;
            }
            set
            {
                lectorConfirmImage = value;
                NotifyPropertyChanged("LectorConfirmImage");
            }
        }
        private string reenterNewPassword = string.Empty;

        public string ReenterNewPassword
        {
            get
            {
                return reenterNewPassword;
            }
            set
            {
                reenterNewPassword = value;
                NotifyPropertyChanged("ReenterNewPassword");
            }
        }

        public string TxtReply
        {
            get
            {
                return reply;
            }
            set
            {
                reply = value;
                NotifyPropertyChanged("TxtReply");
            }
        }
        /// <summary>
        /// Runs SaveWindowPosition whenever the view reports that the window moved, so the shared
        /// configuration tracks the current position.
        /// </summary>
        public RelayCommand myLocationChanged
        {
            get => myLocationChangedCommand ?? (myLocationChangedCommand = new RelayCommand(SaveWindowPosition));
        }
        /// <summary>
        /// Expects a three-item tuple holding the old, new and confirm PasswordBoxes as its
        /// parameter.
        /// </summary>
        public RelayCommand btnChangePassword
        {
            get => changePasswordCommand ?? (changePasswordCommand = new RelayCommand(ChangePasswordClick));

        }
        /// <summary>
        /// Saves the position only; hiding the window goes through ChgPwdWindowClosing.
        /// </summary>
        public RelayCommand click_Close
        {
            get => closeCommand ?? (closeCommand = new RelayCommand(OnCloseClick));
        }
        public RelayCommand CmdOldPwdLector
        {
            get => oldPwdLectorCommand ?? (oldPwdLectorCommand = new RelayCommand(ToggleOldPasswordLector));
        }
        /// <summary>
        /// The parameter must be the old-password PasswordBox; any other object gives null here,
        /// and the Show or Hide call then throws when it reads or sets Password.
        /// </summary>
        void ToggleOldPasswordLector(object parameter)
        {
            System.Windows.Controls.PasswordBox passwordBox = parameter as System.Windows.Controls.PasswordBox;
            if (!IsLectorModeEnabled)
            {
                HideOldPassword(passwordBox);
            }
            else
            {
                ShowOldPassword(passwordBox);
            }
        }
        /// <summary>
        /// Copies the hidden password into the visible text, so the text shown starts with what was
        /// typed so far.
        /// </summary>
        private void ShowOldPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorImage = b.wn.싿싳();
            txtVisiblePasswordboxVisibility = b.wn.쌢싊();
            txtPasswordboxVisibility = b.wn.쌢심();
            txtVisiblePasswordbox = passwordBox.Password;
        }
        /// <summary>
        /// Copies the visible text back into the PasswordBox, so edits made while the text was
        /// shown are kept.
        /// </summary>
        private void HideOldPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorImage = b.wn.싿슦();
            txtVisiblePasswordboxVisibility = b.wn.쌢심();
            txtPasswordboxVisibility = b.wn.쌢싊();
            passwordBox.Password = txtVisiblePasswordbox;
        }
        public RelayCommand CmdconfirmPwdLector
        {
            get => confirmPwdLectorCommand ?? (confirmPwdLectorCommand = new RelayCommand(ToggleConfirmPasswordLector));
        }
        /// <summary>
        /// Works like the old-password toggle, keyed on IsConfirmPwdLectorModeEnabled and the
        /// confirm field's image, visibilities and visible text.
        /// </summary>
        void ToggleConfirmPasswordLector(object parameter)
        {
            System.Windows.Controls.PasswordBox passwordBox = parameter as System.Windows.Controls.PasswordBox;
            if (!IsConfirmPwdLectorModeEnabled)
            {
                HideConfirmPassword(passwordBox);
            }
            else
            {
                ShowConfirmPassword(passwordBox);
            }
        }
        public RelayCommand CmdnewPwdLector
        {
            get => newPwdLectorCommand ?? (newPwdLectorCommand = new RelayCommand(ToggleNewPasswordLector));
        }
        /// <summary>
        /// Works like the old-password toggle, keyed on IsNewPwdLectorModeEnabled and the new
        /// field's image, visibilities and visible text.
        /// </summary>
        private void ToggleNewPasswordLector(object parameter)
        {
            System.Windows.Controls.PasswordBox passwordBox = parameter as System.Windows.Controls.PasswordBox;
            if (!IsNewPwdLectorModeEnabled)
            {
                HideNewPassword(passwordBox);
            }
            else
            {
                ShowNewPassword(passwordBox);
            }

        }
        /// <summary>
        /// Same swap as ShowOldPassword, using the new-password image, visibilities and visible
        /// text.
        /// </summary>
        private void ShowNewPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorNewImage = b.wn.싿싳();
            txtVisibleNewPasswordboxVisibility = b.wn.쌢싊();
            txtNewPasswordboxVisibility = b.wn.쌢심();
            txtVisibleNewPasswordbox = passwordBox.Password;
        }
        /// <summary>
        /// Same swap as HideOldPassword; it writes the visible new-password text back into the
        /// given box.
        /// </summary>
        private void HideNewPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorNewImage = b.wn.싿슦();
            txtVisibleNewPasswordboxVisibility = b.wn.쌢심();
            txtNewPasswordboxVisibility = b.wn.쌢싊();
            passwordBox.Password = txtVisibleNewPasswordbox;
        }
        /// <summary>
        /// Same swap as ShowOldPassword, using the confirm-password image, visibilities and visible
        /// text.
        /// </summary>
        private void ShowConfirmPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorConfirmImage = b.wn.싿싳();
            txtVisibleConfirmPasswordboxVisibility = b.wn.쌢싊();
            txtConfirmPasswordboxVisibility = b.wn.쌢심();
            txtVisibleConfirmPasswordbox = passwordBox.Password;
        }
        /// <summary>
        /// Same swap as HideOldPassword; it writes the visible confirm-password text back into the
        /// given box.
        /// </summary>
        private void HideConfirmPassword(System.Windows.Controls.PasswordBox passwordBox)
        {
            LectorConfirmImage = b.wn.싿슦();
            txtVisibleConfirmPasswordboxVisibility = b.wn.쌢심();
            txtConfirmPasswordboxVisibility = b.wn.쌢싊();
            passwordBox.Password = txtVisibleConfirmPasswordbox;
        }

        /// <summary>
        /// Saves the window position only; it neither clears the fields nor hides the window.
        /// </summary>
        private void OnCloseClick(object parameter)
        {
            SaveWindowPosition(parameter);
        }
        /// <summary>
        /// Collects the three passwords and validates them, then sends the change over one of two
        /// paths. Validation failures leave without sending. The reply is set to empty at the end
        /// of every call that gets past validation.
        /// </summary>
        private void ChangePasswordClick(object parameter)
        {
            ChangePasswordRequest request = new ChangePasswordRequest();
            // Item1, Item2 and Item3 are the old, new and confirm PasswordBoxes; any other
            // parameter type makes this cast throw.
            var passwordBoxes = (Tuple<object, object, object>)parameter;
            if (txtVisiblePasswordboxVisibility == b.wn.쌢싊())
            { oldPasswordBox.Password = txtVisiblePasswordbox;}
            else { oldPasswordBox = (System.Windows.Controls.PasswordBox)passwordBoxes.Item1;}
            // Either way, NewPassword ends up holding the new password the user entered.
            if (txtVisibleNewPasswordboxVisibility == b.wn.쌢싊())
            { newPasswordBox.Password = txtVisibleNewPasswordbox; NewPassword = newPasswordBox.Password; }
            else {  newPasswordBox = (System.Windows.Controls.PasswordBox)passwordBoxes.Item2; NewPassword = newPasswordBox.Password; }
            if (txtVisibleConfirmPasswordboxVisibility == b.wn.쌢싊())
            { confirmPasswordBox.Password = txtVisibleConfirmPasswordbox; }
            else { confirmPasswordBox = (System.Windows.Controls.PasswordBox)passwordBoxes.Item3; }
            string oldPassword;
            string newPassword;
            string confirmPassword;


            // From here on all three values come from the boxes chosen above, whichever mode each
            // field was in.
            oldPassword = oldPasswordBox.Password;
            newPassword = newPasswordBox.Password;
            confirmPassword = confirmPasswordBox.Password;

            // ValidatePasswords has already put the failure message into the reply whenever it
            // returns false.
            bool isValid = ValidatePasswords(oldPassword, newPassword, confirmPassword);

            if (!isValid) return;

            if (newPassword == confirmPassword)
            {
                // The INST path is taken on an INST terminal, or whenever the terminal is not a
                // Zalvitro terminal. For example, IsInstTerminal false and IsZalvitroTerminal
                // false still leads here. Only a non-INST Zalvitro terminal reaches the
                // ClientRequest path.
                if (System.Convert.ToBoolean(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal) == true || System.Convert.ToBoolean(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsZalvitroTerminal) != true)
                {
                    #region Eticket
                    // Targets are set to -1, and the source member and trader come from the
                    // logged-in institution and dealer ids in the shared singleton.
                    EChangePWDINSTRequest changePasswordRequest = new EChangePWDINSTRequest();
                    changePasswordRequest.TargetMember = -1;
                    changePasswordRequest.TargetTrader = -1;
                    changePasswordRequest.SourceMember = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.InstId;
                    changePasswordRequest.RandomKey = 0;
                    changePasswordRequest.SourceTrader = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DealerId;
                    changePasswordRequest.OldPassword = oldPassword;
                    // Sets the shared passwordreset flag before the request goes out.
                    CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.passwordreset = b.wn.쌚쌜();

                    changePasswordRequest.RequestInstTraderId = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DealerId;
                    changePasswordRequest.NewPassword = newPassword;
                    CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor objAP = new CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor();
                    objAP.ProcessChangePWDRequest(changePasswordRequest);
                    // A non-empty SelfRegistrationFlag after processing closes the window through
                    // CloseWindow's grace-login path value.
                    if (string.IsNullOrEmpty(CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor.SelfRegistrationFlag) == false)
                    {
                        this.CloseWindow(b.wn.쌚싟());
                    }
                    #endregion
                }
                else
                {
                    // FillChangePasswordRequest fills the request from the shared ids before a new
                    // ClientRequest wrapping the ChangePassword processor sends it.
                    FillChangePasswordRequest(ref request, oldPassword, newPassword);
                    changePasswordProcessor = new 싎(new CommonFrontEnd.Processor.ChangePassword());
                    changePasswordProcessor.SendRequest(request);
                }
            }
            else
            {
                ReplyTextBox = b.wn.쌚싿();
            }
            ReplyTextBox = string.Empty;
        }



        /// <summary>
        /// Runs the checks in a fixed order and stops at the first failure. Each failure sets the
        /// reply to its own message and writes one error-log entry that carries that reply, with a
        /// column value that tells which field failed. Success sets the reply and returns true
        /// without logging. Passing null for any argument throws at its ToString call.
        /// </summary>
        private bool ValidatePasswords(string oldPassword, string newPassword, string confirmPassword)
        {
            string COLUMN_AUDIT = string.Empty;
            string column2 = string.Empty;
            string column3 = string.Empty;
            string column4 = string.Empty;
            // The empty checks come first; later character-set checks use All, which is true for
            // an empty string, and would otherwise give an empty field the wrong message.
            if (string.IsNullOrEmpty(oldPassword.ToString()))
            {
                ReplyTextBox = b.wn.쌚쌚();
                COLUMN_AUDIT = b.wn.쌚슭();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            else if (string.IsNullOrEmpty(newPassword.ToString()))
            {
                ReplyTextBox = b.wn.쌚슱();
                COLUMN_AUDIT = b.wn.쌚시();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            else if (string.IsNullOrEmpty(confirmPassword.ToString()))
            {
                ReplyTextBox = b.wn.쌚슪();
                COLUMN_AUDIT = b.wn.쌚쌄();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            else if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
            {
                #region ===============================================New_Pwd_Validation==================================================================

                // Non-INST terminals only: a password made entirely of characters from one fixed
                // set is rejected, checked for old, then new, then confirm.
                if (oldPassword.All(c => b.wn.쌞쌑().Contains(c)))
                {
                    ReplyTextBox = b.wn.쌚싴();
                    COLUMN_AUDIT = b.wn.쌚슭();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (newPassword.All(c => b.wn.쌞쌑().Contains(c)))
                {
                    ReplyTextBox = b.wn.쌚싦();
                    COLUMN_AUDIT = b.wn.쌚시();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (confirmPassword.All(c => b.wn.쌞쌑().Contains(c)))
                {
                    ReplyTextBox = b.wn.쌚싃();
                    COLUMN_AUDIT = b.wn.쌚쌄();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }

                // A password matching one fixed pattern is rejected, in the same old, new, confirm
                // order and with the same messages as the character-set check.
                if (Regex.IsMatch(oldPassword, b.wn.쌚싯()))
                {
                    ReplyTextBox = b.wn.쌚싴();
                    COLUMN_AUDIT = b.wn.쌚슭();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (Regex.IsMatch(newPassword, b.wn.쌚싯()))
                {
                    ReplyTextBox = b.wn.쌚싦();
                    COLUMN_AUDIT = b.wn.쌚시();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (Regex.IsMatch(confirmPassword, b.wn.쌚싯()))
                {
                    ReplyTextBox = b.wn.쌚싃();
                    COLUMN_AUDIT = b.wn.쌚쌄();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }

                // The new and confirm passwords need at least 8 characters; for example, a
                // 7-character value fails here, while an 8-character one passes on to the common
                // checks.
                if (newPassword.ToString().Length < 8)
                {
                    ReplyTextBox = b.wn.쌚싗();
                    COLUMN_AUDIT = b.wn.쌚시();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (confirmPassword.ToString().Length < 8)
                {
                    ReplyTextBox = b.wn.쌚싮();
                    COLUMN_AUDIT = b.wn.쌚쌄();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                #endregion
            }
            else
            {
                #region ===================INST Condition================================

                // INST terminals only: a new or confirm password containing one fixed substring is
                // rejected, and the length and character-set checks above are not applied.
                if (newPassword.Contains(b.wn.쌋식()))
                {
                    ReplyTextBox = b.wn.쌚쌛();
                    COLUMN_AUDIT = b.wn.쌚시();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                if (confirmPassword.Contains(b.wn.쌋식()))
                {
                    ReplyTextBox = b.wn.쌚싂();
                    COLUMN_AUDIT = b.wn.쌚쌄();
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                    return false;
                }
                #endregion
            }
            #region =====================COMMON Condition===========================
            // Common to both terminal types. The old password must equal the decrypted password
            // held from login. If both the new and confirm passwords equal it as well, the change
            // is refused as a reuse. A new password that differs from the confirm one is refused
            // last.
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DecryptedPassword != oldPassword)
            {
                ReplyTextBox = b.wn.쌚쌒();
                COLUMN_AUDIT = b.wn.쌚슭();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            else if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DecryptedPassword == newPassword && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DecryptedPassword == confirmPassword)
            {
                ReplyTextBox = b.wn.쌚식();
                COLUMN_AUDIT = b.wn.쌚슭();
                column2 = b.wn.쌚슭();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            else if (newPassword != confirmPassword)
            {
                ReplyTextBox = b.wn.쌚싣();
                COLUMN_AUDIT = b.wn.쌚슭();
                column2 = b.wn.쌚슭();
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), b.wn.싿슰(), COLUMN_AUDIT, column2, column3, column4, ReplyTextBox, 0, 0);
                return false;
            }
            #endregion
            else
            {
                // Every check has passed, so the reply is set and the caller goes on to send the
                // request.
                ReplyTextBox = b.wn.슱();
                return true;
            }
        }
        private string ShiftCharacters(char[] characters, int shift)
        {
            for (int index = 0; index < characters.Length; index++)
            {
                characters[index] = (char)(characters[index] += (char)shift);
            }
            return new string(characters);
        }
        /// <summary>
        /// Fills a ClientRequest-path request from the logged-in member and trader ids, with Market
        /// and Exchange both fixed at 1.
        /// </summary>
        public void FillChangePasswordRequest(ref ChangePasswordRequest request, string oldPassword, string newPassword)
        {
            // Convert.ToUInt16 throws an OverflowException for an id outside 0 to 65535.
            request.MemberID = Convert.ToUInt16(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.MemberId);
            request.TraderID = Convert.ToUInt16(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.TraderId);
            request.Password = oldPassword;
            request.Market = 1;
            request.Exchange = 1;
            request.NewPassword = newPassword;
            request.Filler_c = b.wn.슱();
            // Records the trader id that made this request in the shared singleton.
            CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.RequestTraderId = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.TraderId;
        }
    }
}
