/*
 * Takes an OTP-generation notice, copies its DBMobileNo into the PriMobileNo of a new
 * OTPVerificationModel, and hands that model to MemoryManager.oOTPUMS.
 */
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.OTP;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.OTP;

namespace CommonFrontEnd.Processor
{
   public class TraderOTPUMS : IProcessor
    {
        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            // Set before the cast, so resending is enabled even when the reply isn't an
            // EOTPgenerationUMS and the next access throws.
            OTPVerificationVM.isResendEnable = true;
            EOTPgenerationUMS OTPgenerationUMSreply = oEBaseReply as EOTPgenerationUMS;
            OTPVerificationModel objOTPVerificationModel = new OTPVerificationModel();
            objOTPVerificationModel.PriMobileNo = OTPgenerationUMSreply.DBMobileNo;
            if (MemoryManager.oOTPUMS != null)
            {

                MemoryManager.oOTPUMS(objOTPVerificationModel);

            }
        }
    }
}
