using CommonFrontEnd.Common;
using Newtonsoft.Json;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>Logs an institution request with the instruction it carries to the front end's day log.</summary>
    internal static class Util
    {
        private static readonly JsonSerializerSettings LogSettings = new JsonSerializerSettings { ReferenceLoopHandling = ReferenceLoopHandling.Ignore };

        public static void SaveLog(object model, string message, string logName, string logType)
        {
            CommonFunctions.LogMessage(logName + "|" + logType + "|" + message + "|" + JsonConvert.SerializeObject(model, LogSettings));
        }
    }
}
