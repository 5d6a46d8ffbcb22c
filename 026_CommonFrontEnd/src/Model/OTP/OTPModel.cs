/*
 * Declares an empty reply type and a request carrying the OTP as an int.
 */
namespace CommonFrontEnd.Model.OTP
{
    public class OTPUMS : BaseReply
    { 
    }

    public class OTPVerificationModel:BaseRequest
    {
        public int OTP { get; set; }

    }
}
