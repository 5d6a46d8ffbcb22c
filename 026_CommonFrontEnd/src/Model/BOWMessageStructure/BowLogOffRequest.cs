/*
 * A log-off request holding session key and ThickClient text, plus its reply: a numeric code, an
 * error message and a status message.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowLogOffRequest
    {
        public string SessionKey { get; set; }
        public string ThickClient { get; set; }
    }
    public class BowLogOffReply
    {
        public int ReplyCode { get; set; }
        public string ErrorMsg { get; set; }
        public string StatusMsg { get; set; }
    }
}
