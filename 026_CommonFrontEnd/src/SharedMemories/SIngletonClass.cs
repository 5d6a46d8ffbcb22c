namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The login session's state, kept once in MarketWatch.Shared.SessionData; the screens and
    /// processors read it under this name (SIngletonClass.GETInstance.MemberId, ...).
    /// </summary>
    public class SIngletonClass : MarketWatch.Shared.SessionData
    {
        protected SIngletonClass()
        {
        }
    }
}
