/*
 * Sends the OTP the trader typed for validation and acts on the exchange's answer. The reply's OTP
 * field is read as a status. A value of 0 marks the OTP verified, sends the trade request when
 * already logged in, closes the OTP window and stops the OTP timer. A value of 1 shows an error
 * box, and any other value does neither. Unless an exception intervenes, verifying is re-enabled
 * and the entered OTP is cleared.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.OTP;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Mobile;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.OTP;
    using System;
    using System.Linq;
    using System.Windows.Forms;


    ///<summary>
    ///Class for OTP validation
    ///<para> Interacts between receiver controller and OTP validation
    ///request/response model</para>
    ///</summary>
    public class OTPSend : IProcessor, IRequestProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // A model of another type gives null here; the copy throws, the error is logged, and a
            // validation request with default OTP and tag is returned.
            OTPVerificationModel nseLogonReq = oBaseRequest as OTPVerificationModel;
            EOTPValidationRequest objEOTPValidationRequest = new EOTPValidationRequest();
            try
            {

                objEOTPValidationRequest.OTP = nseLogonReq.OTP;
                objEOTPValidationRequest.MessageTag = nseLogonReq.MessageTag;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objEOTPValidationRequest;
        }

        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            try
            {
                EOTPValidationResponse OTPValidationReply = (oEBaseReply as EOTPValidationResponse);
                OTPVerificationModelReply objOTPVerificationModelReply = new OTPVerificationModelReply();
                objOTPVerificationModelReply.OTP = OTPValidationReply.OTP;
              
                // Set before the status check, so verifying is re-enabled whatever status the
                // reply carries.
                OTPVerificationVM.isVerifyEnable = true;
                if (objOTPVerificationModelReply.OTP == 0)
                {
                    MainWindowVM.IsOTPVerified = true;

                    if(SIngletonClass.GETInstance.IsLoggedIN && MainWindowVM.IsOTPVerified ==true)
                    {

                        // Called only when a login is already in place; otherwise only the
                        // verified flag is kept.
                        MainWindowVM.SendTradeRequest();
                    }
                    OTPVerification oOTPVerification = null;
                    // If the OTP window is no longer open this is null and there is nothing to
                    // close.
                    oOTPVerification = System.Windows.Application.Current.Windows.OfType<OTPVerification>().FirstOrDefault();
                    if (oOTPVerification != null)
                    {
                        CommonFunctions.SetWindowsLocation(oOTPVerification);
                        oOTPVerification.Close();
                    }
                    // The timer is stopped even when no OTP window was found.
                    MainWindowVM.OTPTimer.Stop();

                }
                if (objOTPVerificationModelReply.OTP == 1)
                {
                    // MessageBox.Show blocks until OK is pressed, so the entered OTP is cleared
                    // only after the box is closed.
                    MessageBox.Show(Dts.슨싍(), Dts.싧싘(), MessageBoxButtons.OK);
                    OTPVerificationVM.isVerifyEnable = true;
                }

                // Runs after either status branch; an exception earlier skips it and leaves the
                // entered OTP in place.
                OTPVerificationVM.GetInstance.EnterOTP = String.Empty;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
        }
        #endregion
    }
}
