/*
 * Request and reply shapes for an admin OTP exchange, with no logic of their own. The lookup
 * request carries unsigned member and trader IDs, while the reply and submit types carry them as
 * signed ints, so callers convert between the two. The submit request repeats the reply's fields,
 * so a reply's values can be moved across field by field.
 */
namespace CommonFrontEnd.Model.OTP
{
    public class AdminOTPModel : BaseRequest
    {
        public uint MemberID { get; set; }

        public uint TraderID { get; set; }

    }

    public class AdminOTPModelReply : BaseReply
    {
        public int TraderId { get; set; }
        public int MemberId { get; set; }
        public short BypassFlag { get; set; }
        public short Filler1 { get; set; }
        public string MobileNo { get; set; }
        public string AltMobileNo { get; set; }
        public string EmailId { get; set; }
        public string Filler { get; set; }
    }
    public class AdminOTPSubmitRequestModel : BaseRequest
    {
        public int TraderId { get; set; }
        public int MemberId { get; set; }
        public short BypassFlag { get; set; }
        public short Filler1 { get; set; }
        public string MobileNo { get; set; }
        public string AltMobileNo { get; set; }
        public string EmailId { get; set; }
        public string Filler { get; set; }
    }
    public class AdminOTPSubmitReplyModel : BaseReply
    {
    }
}
