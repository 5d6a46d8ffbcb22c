namespace BroadcastReceiver
{
    /// <summary>
    /// Margin percentages of one scrip, kept in VarMemory by scrip code; the screens divide them
    /// by 100.
    /// </summary>
    public class VarMainDetails
    {
        public int ELMPercentage;
        public int IMPercentage;
    }

    /// <summary>
    /// One news item of NewsMemory, as the news window shows it.
    /// </summary>
    public class NewsMain
    {
        public short NewsCategory;
        public long NewsId;
        public string NewsHeadline;
        public string NewsURL;
    }

    /// <summary>
    /// One session change of SessionMemory's queue, as the session broadcast window shows it.
    /// </summary>
    public class SessionMain
    {
        public string MsgType;
        public string Time;
        public short ProductId;
        public string MarketType;
        public short SessionNo;
        public string StartEndFlag;
        public string SessionType;
    }
}
