/*
 * Handles a mobile registration dialog. Submit checks a primary number, its confirmation and an
 * email address in a fixed order and reports the first problem in a message box. When every check
 * passes, it builds a LogonRequest that combines these values with the trader ID, password and
 * segment choices from the login session. It sends that request through a ClientRequest wrapping
 * LogOn, then closes the open MobileRegistration window. Clear empties the three fields, and the
 * static isSubmitEnable flag is cleared once a registration is sent.
 */
using System;
using System.Linq;
using System.Windows;
using System.Text.RegularExpressions;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Processor;
using CommonFrontEnd.View.Mobile;
using CommonFrontEnd.ViewModel;

namespace MarketWatch.ViewModel.OTP
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using CompanyCredentialsVM = MarketWatch.Shared.SessionData;
    internal class MobileRegistrationVM : BaseViewModel
    {
        /// <summary>
        /// Looked up from the application's open windows right after the request is sent.
        /// </summary>
        private static MobileRegistration MobileRegistrationWindow = null;

        private RelayCommand _OnClickOfSubmitButton;

        public RelayCommand OnClickOfSubmitButton
        {
            get
            {
                return _OnClickOfSubmitButton ?? (
                    _OnClickOfSubmitButton = new RelayCommand((a) => OnClickOfSubmitButton_Method())
                    );
            }
        }

        /// <summary>
        /// Starts as null. Submit uses IsNullOrEmpty, which treats null and empty the same way.
        /// </summary>
        private string _PriMobileNo;
        public string PriMobileNo
        {
            get { return _PriMobileNo; }
            set
            {
                _PriMobileNo = value;
                NotifyPropertyChanged(Localize.PriMobileNoProp);
            }
        }

        /// <summary>
        /// Static, and announced through NotifyStaticPropertyChanged. This class only ever sets it
        /// to false, on a Submit that passes validation.
        /// </summary>
        private static bool _isSubmitEnable = true;

        public static bool isSubmitEnable
        {
            get { return _isSubmitEnable; }
            set
            {
                _isSubmitEnable = value;
                BaseViewModel.NotifyStaticPropertyChanged(Localize.isSubmitEnable);
            }
        }

        private RelayCommand _OnClickOfClearButton;

        public RelayCommand OnClickOfClearButton
        {
            get
            {
                return _OnClickOfClearButton ?? (
                    _OnClickOfClearButton = new RelayCommand((a) => OnClickOfClearButton_Method())
                    );
            }
        }

        private string _ConformationMobileNo;
        public string ConformationMobileNo
        {
            get { return _ConformationMobileNo; }
            set
            {
                _ConformationMobileNo = value;
                NotifyPropertyChanged(Localize.ConformationMobileNoProp);
            }
        }

        private string _EmailId;
        public string EmailId
        {
            get { return _EmailId; }
            set
            {
                _EmailId = value;
                NotifyPropertyChanged(Localize.RegistrationEmailIdProp);
            }
        }

        /// <summary>
        /// Resets only the inputs. The enabled state of Submit is left unchanged.
        /// </summary>
        private void OnClickOfClearButton_Method()
        {
            PriMobileNo = string.Empty;
            ConformationMobileNo = string.Empty;
            EmailId = string.Empty;
        }

        /// <summary>
        /// Missing-field combinations are checked before formats, so a format error appears only
        /// once all three fields have text. Example: a primary number with no confirmation and no
        /// email matches the fourth check and shows EnterConformationMobileNoAndEmailId.
        /// </summary>
        private void OnClickOfSubmitButton_Method()
        {
            if (string.IsNullOrEmpty(PriMobileNo) && string.IsNullOrEmpty(ConformationMobileNo) && string.IsNullOrEmpty(EmailId))
            {
                MessageBox.Show(Localize.EnterMobileNoAndEmailIdAndTraderId, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(PriMobileNo) && string.IsNullOrEmpty(ConformationMobileNo))
            {
                MessageBox.Show(Localize.EnterPriAndConfirmMobileNo, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(PriMobileNo) && string.IsNullOrEmpty(EmailId))
            {
                MessageBox.Show(Localize.EnterPriMobileNoAndEmailId, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(ConformationMobileNo) && string.IsNullOrEmpty(EmailId))
            {
                MessageBox.Show(Localize.EnterConformationMobileNoAndEmailId, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(PriMobileNo))
            {
                MessageBox.Show(Localize.EnterMobileNo, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(ConformationMobileNo))
            {
                MessageBox.Show(Localize.EnterConformationMobileNo, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (string.IsNullOrEmpty(EmailId))
            {
                MessageBox.Show(Localize.EnterEmailId, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (!Regex.IsMatch(PriMobileNo, MarketWatchIDs.MobileNumberFormat))
            {
                MessageBox.Show(Localize.EnterValidMobileNumber, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (!Regex.IsMatch(ConformationMobileNo, MarketWatchIDs.MobileNumberFormat))
            {
                MessageBox.Show(Localize.EnterValidConformationMobileNo, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (!PriMobileNo.Equals(ConformationMobileNo))
            {
                MessageBox.Show(Localize.MobileNumberAndConfirmMobileNumberMisMatch, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else if (!Regex.IsMatch(EmailId, MarketWatchIDs.EmailIdFormat))
            {
                MessageBox.Show(Localize.EnterValidEmailId, Localize.ConformationMessage, MessageBoxButton.OK, MessageBoxImage.Hand);
            }
            else
            {
                isSubmitEnable = false;

                // The registration travels as a logon request: RequestType marks it as a
                // registration, and the trader ID, password and segment flags are copied from the
                // session.
                LogonRequest oLogonRequest = new LogonRequest();
                oLogonRequest.PriMobileNo = PriMobileNo;
                // Equal to PriMobileNo at this point, because of the match check above.
                oLogonRequest.SecMobileNo = ConformationMobileNo;
                oLogonRequest.EmailId = EmailId;
                oLogonRequest.RequestType = Localize.RegistrationRequestType;
                oLogonRequest.TraderID = CompanyCredentialsVM.GETInstance.TraderId;
                oLogonRequest.Password = CompanyCredentialsVM.GETInstance.DecryptedPassword;
                oLogonRequest.EquitySegChk = CompanyCredentialsVM.GETInstance.IsEQXChecked;
                oLogonRequest.COMSegChk = CompanyCredentialsVM.GETInstance.IsCOMChecked;
                oLogonRequest.CurSegChk = CompanyCredentialsVM.GETInstance.IsCURChecked;

                ClientRequest oRequestSend = null;
                oRequestSend = new ClientRequest(new LogOn());
                oRequestSend.SendRequest(oLogonRequest);

                // Runs right after sending, without waiting for a reply. Only the first open
                // MobileRegistration window is closed.
                MobileRegistrationWindow = Application.Current.Windows.OfType<MobileRegistration>().FirstOrDefault();
                CommonFunctions.SetWindowsLocation(MobileRegistrationWindow);
                MobileRegistrationWindow.Close();
            }
        }
    }
}
