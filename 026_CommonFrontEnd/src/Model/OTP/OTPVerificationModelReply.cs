
/*
 * Reply type that adds a single integer OTP value to the members inherited from BaseReply.
 */
namespace CommonFrontEnd.Model.OTP
{
    public class OTPVerificationModelReply : BaseReply
    {
        public int OTP { get; set; }
    }
}
