/*
 * The contract a log sink meets for LogProcessor: initialize once with the error-log switch,
 * start, receive queued timestamped messages, then stop.
 */
namespace Infrastructure
{
    using System;
    using System.Collections.Concurrent;

    public interface ILogger
    {
        void InitializeLogger(bool pblnErrorLoggingEnabled);
        void ProcessMessage(Tuple<bool, string, DateTime> pTuple);
        void StartLogger(bool startForceFull);
        void StopLogger();
    }
}
