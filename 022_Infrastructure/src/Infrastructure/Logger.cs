/*
 * A static entry point that forwards messages to the LogProcessor singleton's queue; the
 * one-argument overload sends them as non-alerts.
 */
using System;

namespace Infrastructure
{
    [Serializable]
    public class Logger
    {
        public static void WriteLog(string pstrMessage)
        {
            WriteLog(pstrMessage, false);
        }

        public static void WriteLog(string pstrMessage, bool pblnRaiseAlert)
        {
            LogProcessor.GetInstance.WriteLog(pstrMessage, pblnRaiseAlert);
        }
    }
}
