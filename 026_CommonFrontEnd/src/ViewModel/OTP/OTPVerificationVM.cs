/*
 * Drives OTP entry. A shared instance listens for OTP notifications from MemoryManager and shows a
 * masked copy of the primary mobile number the code was sent to. Verify checks that an OTP was
 * typed and has at least six characters, then sends it as an integer in an OTPVerificationModel
 * through a ClientRequest wrapping OTPSend. Resend calls Close and then Start on
 * MainWindowVM.OTPTimer, clears the typed OTP and sends a model through the same path. The static
 * isVerifyEnable and isResendEnable flags control the two buttons.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Mobile;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.OTP;
using CommonFrontEnd.Processor;
using MarketWatch.ViewModel.OTP;
using static CommonFrontEnd.Processor.OTPSend;


namespace CommonFrontEnd.ViewModel.OTP
{
    public class OTPVerificationVM : BaseViewModel
    {
        private static OTPVerificationVM _OTPVerification;
        /// <summary>
        /// Creates the instance on first access and returns it on every later access.
        /// </summary>
        public static OTPVerificationVM GetInstance
        {
            get
            {
                if (_OTPVerification == null)
                {
                    _OTPVerification = new OTPVerificationVM();
                }

                return _OTPVerification;
            }

        }

        private static bool _isVerifyEnable = true;

        public static bool isVerifyEnable
        {
            get { return _isVerifyEnable; }
            set
            {
                _isVerifyEnable = value;
                BaseViewModel.NotifyStaticPropertyChanged(Localize.isVerifyEnable);

            }
        }

        private static bool _isResendEnable = true;

        public static bool isResendEnable
        {
            get { return _isResendEnable; }
            set
            {
                _isResendEnable = value;
                BaseViewModel.NotifyStaticPropertyChanged(Localize.isReSendEnable);

            }
        }

        private RelayCommand _OnClickOfVerifyButton;

        public RelayCommand OnClickOfVerifyButton
        {
            get
            {
                return _OnClickOfVerifyButton ?? (
                    _OnClickOfVerifyButton = new RelayCommand((a) => OnClickOfVerifyButton_Method())
                    );
            }
        }

        private RelayCommand _OnClickOfResendButton;

        public RelayCommand OnClickOfResendButton
        {
            get
            {
                return _OnClickOfResendButton ?? (
                    _OnClickOfResendButton = new RelayCommand((a) => OnClickOfResendButton_Method())
                    );
            }
        }

        private string _ReplyOTPBox = string.Empty;
        public string ReplyOTPBox
        {
            get { return _ReplyOTPBox; }
            set
            {
                _ReplyOTPBox = value;
                NotifyPropertyChanged(Localize.ReplyOTPBoxPropertyName);
            }
        }

        private string _EnterOTP;
        public string EnterOTP
        {
            get { return _EnterOTP; }
            set
            {
                _EnterOTP = value;
                NotifyPropertyChanged(Localize.EnteredOTPPropertyName);
            }
        }

        /// <summary>
        /// Every instance created adds its own OTPTraderUMS handler to MemoryManager.oOTPUMS.
        /// Nothing in this class removes it.
        /// </summary>
        public OTPVerificationVM()
        {
            MemoryManager.oOTPUMS += OTPTraderUMS;
        }
        /// <summary>
        /// Keeps the first two characters, drops the next five and inserts XXXXX in their place.
        /// For 9876543210, Remove(2, 5) gives 98210 and Insert gives 98XXXXX210. Remove(2, 5) needs
        /// the number to have at least seven characters.
        /// </summary>
        public void OTPTraderUMS(OTPVerificationModel oOTPVerificationModel)
        {
            StringBuilder MobNo = new StringBuilder(oOTPVerificationModel.PriMobileNo);
            MobNo.Remove(2, 5);
            ReplyOTPBox = String.Format(Localize.OTPSentToMobileNo, MobNo.Insert(2, "XXXXX"));

        }

        /// <summary>
        /// Verify is disabled before validation and re-enabled only when validation fails. After a
        /// request is sent, it stays disabled.
        /// </summary>
        private void OnClickOfVerifyButton_Method()
        {
            isVerifyEnable = false;
            if (string.IsNullOrEmpty(EnterOTP))
            {
                MessageBox.Show(Localize.EnterOTPHere, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
                isVerifyEnable = true;
            }
            else if (EnterOTP.Length < 6)
            {
                MessageBox.Show(Localize.EnterValidOTP, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
                isVerifyEnable = true;
            }
            else
            {
                OTPVerificationModel oOTPLogOn = new OTPVerificationModel();
                oOTPLogOn.OTP = Convert.ToInt32(EnterOTP);
                oOTPLogOn.MessageTag = 1139;
                ClientRequest oRequestSend = null;
                oRequestSend = new ClientRequest(new OTPSend());
                oRequestSend.SendRequest(oOTPLogOn);

            }

        }
        private void OnClickOfResendButton_Method()
        {
            MainWindowVM.OTPTimer.Close();
            MainWindowVM.OTPTimer.Start();
            // Resend is disabled here, and nothing in this class enables it again.
            isResendEnable = false;
            ReplyOTPBox = string.Format(Localize.ReSendOTP);
            EnterOTP = string.Empty;
            OTPVerificationModel oOTPLogOn = new OTPVerificationModel();
            // EnterOTP was cleared just above, so this request is sent with OTP set to 0.
            if (string.IsNullOrEmpty(EnterOTP))
            {
                oOTPLogOn.OTP = 0;
            }
            else
            {
                oOTPLogOn.OTP = Convert.ToInt32(EnterOTP);
                oOTPLogOn.MessageTag = 1139;
            }
            ClientRequest oRequestSend = null;
            oRequestSend = new ClientRequest(new OTPSend());
            oRequestSend.SendRequest(oOTPLogOn);



        }
    }
}
