/*
 * Backs an admin dialog that reads and updates the OTP contact details of a trader under the
 * logged-in member. Get builds an AdminOTPModel from the session's member ID and the typed trader
 * ID, and sends it through a ClientRequest wrapping OTPAdminSend. Submit checks the trader ID,
 * mobile number, confirmation and email in a fixed order, then sends an AdminOTPSubmitRequestModel
 * through OTPAdminSubmitClick. Validation messages appear in ReplyTextBox, and the static
 * isGetEnable and isSubmitEnable flags are cleared when a request goes out. Escape closes the
 * dialog, gives focus back to its owner and clears the entered fields.
 */
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Mobile;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Model.OTP;
using CommonFrontEnd.Processor;
using System.Text.RegularExpressions;

namespace MarketWatch.ViewModel.OTP
{
   // The login session (MarketWatch.Shared.SessionData) read under another name.
   using CompanyCredentialsVM = MarketWatch.Shared.SessionData;
   /// <summary>
   /// Callers reach this through GETInstance. The button flags are static, so every instance shares
   /// their enabled state.
   /// </summary>
   internal class AdminOTPSendVM : BaseViewModel
    {
        private RelayCommand _CloseWindowsOnEscape;
        private static AdminOTPSendVM _AdminOTPSend;
        /// <summary>
        /// Looked up again from the application's window list each time Escape is handled.
        /// </summary>
        private static AdminOTP AdminOTPWindow = null;
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return _CloseWindowsOnEscape ?? (
                    _CloseWindowsOnEscape = new RelayCommand((a) => CloseWindowsOnEscape_Method())
                    );
            }
        }
        /// <summary>
        /// Creates the instance on first access and returns that same instance on every later
        /// access.
        /// </summary>
        public static AdminOTPSendVM GETInstance
        {
            get
            {
                if (_AdminOTPSend == null)
                {
                    _AdminOTPSend = new AdminOTPSendVM();
                }

                return _AdminOTPSend;
            }

        }

        /// <summary>
        /// Because this is static, changes are announced through NotifyStaticPropertyChanged rather
        /// than the instance NotifyPropertyChanged. Submit clears it when a request is sent, and
        /// this class never sets it back to true.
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


        /// <summary>
        /// Works like isSubmitEnable, but for the Get button.
        /// </summary>
        private static bool _isGetEnable = true;

        public static bool isGetEnable
        {
            get { return _isGetEnable; }
            set
            {
                _isGetEnable = value;
                BaseViewModel.NotifyStaticPropertyChanged(Localize.isGetEnable);

            }
        }

        string _TraderIdSearch_OTP;
        public string TraderIdSearch
        {
            get
            {
                return _TraderIdSearch_OTP;
            }
            set
            {
                _TraderIdSearch_OTP = value;
                NotifyPropertyChanged(Localize.TraderIDSearch);
            }
        }


        private string _MobileNumber = String.Empty;
        public string MobileNumber
        {
            get { return _MobileNumber; }
            set
            {
                _MobileNumber = value;
                NotifyPropertyChanged(Localize.MobileNumberProp);
            }
        }
        private string _ConfirmMobileNumber = String.Empty;
        public string ConfirmMobileNumber
        {
            get { return _ConfirmMobileNumber; }
            set
            {
                _ConfirmMobileNumber = value;
                NotifyPropertyChanged(Localize.ConfirmMobileNumberProp);
            }
        }

        private string _EmailID = String.Empty;
        public string EmailID
        {
            get { return _EmailID; }
            set
            {
                _EmailID = value;
                NotifyPropertyChanged(Localize.EmailIDProp);
            }
        }
        /// <summary>
        /// Sent unchanged as BypassFlag on Submit. Reset to 0 when the dialog is closed with
        /// Escape.
        /// </summary>
        private short _bybass = 0;
        public short Bypass
        {
            get
            {
                return _bybass;
            }
            set
            {
                _bybass = value;
                NotifyPropertyChanged(Localize.BypassProp);
            }
        }

        /// <summary>
        /// Holds the prompt or validation message shown to the user. Both buttons clear it before
        /// they do anything else.
        /// </summary>
        private string _replyReceivedTextBox = string.Empty;
        public string ReplyTextBox
        {
            get { return _replyReceivedTextBox; }
            set
            {
                _replyReceivedTextBox = value;
                NotifyPropertyChanged(Localize.ReplyReceivedPropertyName);
            }
        }

        private RelayCommand _OnClickOfGetButton;

        public RelayCommand OnClickOfGetButton
        {
            get
            {
                return _OnClickOfGetButton ?? (
                    _OnClickOfGetButton = new RelayCommand((a) => OnClickOfGetButton_Method())
                    );
            }
        }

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
        /// The owner is re-enabled and activated before Close, so input and focus return to it. The
        /// fields are cleared after the window closes, so the view model keeps no values from this
        /// session.
        /// </summary>
        private void CloseWindowsOnEscape_Method()
        {
            AdminOTPWindow = Application.Current.Windows.OfType<AdminOTP>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(AdminOTPWindow);
            if (AdminOTPWindow.Owner != null)
            {
                AdminOTPWindow.Owner.IsEnabled = true;
                AdminOTPWindow.Owner.Focus();
                AdminOTPWindow.Owner.Activate();
            }
            AdminOTPWindow?.Close();
            TraderIdSearch = string.Empty;
            MobileNumber = string.Empty;
            ConfirmMobileNumber = string.Empty;
            EmailID = string.Empty;
            Bypass = 0;
        }
        /// <summary>
        /// Asks the server for the registration details of the trader typed into the search box.
        /// Get stays disabled after a request is sent; it is enabled again only when the trader ID is not a valid number.
        /// </summary>
        private void OnClickOfGetButton_Method()
        {
            isGetEnable = false;
            ReplyTextBox = string.Empty;

            AdminOTPModel oFTLogOn = new AdminOTPModel();
            // The member ID always comes from the login session and never from user input.
            oFTLogOn.MemberID = CompanyCredentialsVM.GETInstance.MemberId;
            // An empty trader ID is sent as 0. Any other text must parse as a UInt16; otherwise
            // no request is sent and Get is enabled again.
            if (string.IsNullOrEmpty(TraderIdSearch))
            {
                oFTLogOn.TraderID = 0;
            }
            else
            {
                ushort traderId;
                // UInt16 only accepts whole numbers from 0 to 65535. For example, "65535" parses,
                // while "65536" or "12a" fail and stop the request.
                if (!UInt16.TryParse(TraderIdSearch, out traderId))
                {
                    ReplyTextBox = Localize.EnterTraderId;
                    isGetEnable = true;
                    return;
                }
                oFTLogOn.TraderID = traderId;
            }
            oFTLogOn.MessageTag = 4325;
            ClientRequest oRequestSend = null;
            // A new ClientRequest wrapping a new OTPAdminSend is built for each click.
            oRequestSend = new ClientRequest(new OTPAdminSend());
            oRequestSend.SendRequest(oFTLogOn);

        }

        /// <summary>
        /// Only the first failing check is reported. The order is: trader ID format, then
        /// missing-field combinations from most fields to fewest, then mobile format, confirmation
        /// format, a match between the two numbers, and finally email format. A request is sent
        /// only when all four fields are non-empty and every check passes.
        /// </summary>
        private void OnClickOfSubmitButton_Method()
        {
            ReplyTextBox = string.Empty;

            AdminOTPSubmitRequestModel oFTLogOn = new AdminOTPSubmitRequestModel();

            // The trader ID is converted before validation, so text that is not a number is
            // reported here even when other fields are missing.
            if (string.IsNullOrEmpty(TraderIdSearch))
            {
                oFTLogOn.TraderID = 0;

            }
            else
            {
                ushort traderId;
                if (!UInt16.TryParse(TraderIdSearch, out traderId))
                {
                    ReplyTextBox = Localize.EnterTraderId;
                    return;
                }
                oFTLogOn.TraderID = traderId;

            }

            // Example: trader ID and confirmation are empty, mobile and email are filled. None of
            // the first six conditions match, and the seventh reports
            // EnterTraderIdAndConfirMobileNo.
            if (string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(ConfirmMobileNumber) && string.IsNullOrEmpty(EmailID) && string.IsNullOrEmpty(TraderIdSearch))
            {
                ReplyTextBox = Localize.EnterMobileNoAndEmailIdAndTraderId;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(ConfirmMobileNumber))
            {
                ReplyTextBox = Localize.EnterMobileNoAndTraderId;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterPriAndConfirMobileNoAndTraderId;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(ConfirmMobileNumber) && string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterConfirMobileNoAndTraderId;
            }
            else if (string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(ConfirmMobileNumber) && string.IsNullOrEmpty(EmailID))
            {
                // Reached when the trader ID is filled but all three contact fields are empty.
                ReplyTextBox = Localize.EnterAllCriteria;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(MobileNumber))
            {
                ReplyTextBox = Localize.EnterTraderIdAndMobileNo;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(ConfirmMobileNumber))
            {
                ReplyTextBox = Localize.EnterTraderIdAndConfirMobileNo;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch) && string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterTraderIdAndEmailId;
            }
            else if (string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(ConfirmMobileNumber))
            {
                ReplyTextBox = Localize.EnterMobileNoAndConfirmMobileNo;
            }
            else if (string.IsNullOrEmpty(MobileNumber) && string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterMobileNoAndEmailId;
            }
            else if (string.IsNullOrEmpty(ConfirmMobileNumber) && string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterConfirMobileNoAndEmailId;
            }
            else if (string.IsNullOrEmpty(TraderIdSearch))
            {
                ReplyTextBox = Localize.EnterTraderId;
            }
            else if (string.IsNullOrEmpty(MobileNumber))
            {
                ReplyTextBox = Localize.EnterMobileNo;
            }
            else if (string.IsNullOrEmpty(ConfirmMobileNumber))
            {
                ReplyTextBox = Localize.EnterConfirMobileNo;
            }
            else if (string.IsNullOrEmpty(EmailID))
            {
                ReplyTextBox = Localize.EnterEmailId;
            }
            else if (!Regex.IsMatch(MobileNumber, MarketWatchIDs.MobileNumberFormat))
            {
                ReplyTextBox = Localize.EnterValidMobileNumber;
            }
            else if (!Regex.IsMatch(ConfirmMobileNumber, MarketWatchIDs.MobileNumberFormat))
            {
                ReplyTextBox = Localize.EnterValidConfirmMobileNumber;
            }
            else if (!MobileNumber.Equals(ConfirmMobileNumber))
            {
                ReplyTextBox = Localize.MobileNumberAndConfirmMobileNumberMisMatch;
            }
            else if (!Regex.IsMatch(EmailID, MarketWatchIDs.EmailFormat))
            {
                ReplyTextBox = Localize.EnterValidEmailId;
            }
            else
            {
                // Cleared before the request is built and sent.
                isSubmitEnable = false;

                oFTLogOn.MemberID = CompanyCredentialsVM.GETInstance.MemberId;
                oFTLogOn.MobileNo = MobileNumber;
                // Filled from MobileNumber. ConfirmMobileNumber has already been checked equal to
                // it at this point.
                oFTLogOn.AltMobileNo = MobileNumber;
                oFTLogOn.EmailId = EmailID;
                oFTLogOn.BypassFlag = Bypass;
                oFTLogOn.MessageTag = 4326;

                ClientRequest oRequestSend = null;
                oRequestSend = new ClientRequest(new OTPAdminSubmitClick());
                oRequestSend.SendRequest(oFTLogOn);

            }
        }

    }
}
