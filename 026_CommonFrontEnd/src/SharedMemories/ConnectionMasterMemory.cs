namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The login session's state (MarketWatch.Shared.SessionData), as the institution acknowledgement
    /// screen reads it (ConnectionMasterMemory.GETInstance.MemberId, ...).
    /// </summary>
    public class ConnectionMasterMemory : MarketWatch.Shared.SessionData
    {
        protected ConnectionMasterMemory()
        {
        }
    }
}
