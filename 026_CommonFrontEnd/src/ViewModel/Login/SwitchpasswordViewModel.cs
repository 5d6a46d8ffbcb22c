using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.View.Login;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Login
{
    /// <summary>
    /// The back-office (BOW) change password window: sends the change request with the three
    /// passwords typed; the back-office processor puts the reply text here.
    /// </summary>
    public class SwitchpasswordViewModel : BaseViewModel
    {
        private static string replyTextBox;
        private RelayCommand changePasswordCommand;

        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static string ReplyTextBox
        {
            get { return replyTextBox; }
            set
            {
                replyTextBox = value;
                StaticPropertyChanged(null, new PropertyChangedEventArgs(nameof(ReplyTextBox)));
            }
        }

        /// <summary>
        /// Put between the texts of the reply to a change refused with reply code 1.
        /// </summary>
        public static string Txtbx { get; set; }

        public RelayCommand ChangePasswordCommand => changePasswordCommand ?? (changePasswordCommand = new RelayCommand(ChangePassword));

        private void ChangePassword(object parameter)
        {
            ChangePasswordBOW window = Application.Current.Windows.OfType<ChangePasswordBOW>().FirstOrDefault();
            if (window == null) return;
            ReplyTextBox = string.Empty;
            BowProcessor.BowChgPwdRequest(window.pwdOldPassword.Password, window.pwdNewPassword.Password, window.pwdConfirmPassword.Password);
        }
    }
}
