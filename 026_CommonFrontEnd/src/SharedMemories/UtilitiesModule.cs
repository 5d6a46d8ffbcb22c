using System.Diagnostics;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The memory manager's message logger: writes a message with its kind (error, warning,
    /// information) and the id of its source to the front end's day log.
    /// </summary>
    public static class UtilitiesModule
    {
        public static class MessageLogger
        {
            public static void LogMessage(string message, EventLogEntryType entryType, string sourceId)
            {
                CommonFunctions.LogMessage(entryType + "|" + sourceId + "|" + message);
            }
        }
    }
}
