/*
 * Pairs a password-change request of old, new and confirmation text with a reply of a numeric code
 * and an error message. Neither type checks that the new and confirmation passwords match.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowCHGPasswordRequest
    {
        public string OldPassword { get; set; }
        public string NewPassword { get; set; }
        public string ConfirmPassword { get; set; }
    }
    public class BowCHGPasswordReply
    {
        public int ReplyCode { get; set; }
        public string ErrorMsg { get; set; }
    }
}
