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
    /// Value type of NewsMemory; no code reads a member of it.
    /// </summary>
    public class NewsMain
    {
    }

    /// <summary>
    /// Element type of SessionMemory's queue; no code reads a member of it.
    /// </summary>
    public class SessionMain
    {
    }
}
