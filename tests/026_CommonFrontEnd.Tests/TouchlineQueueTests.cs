using System.Collections.Generic;
using CommonFrontEnd.Service;
using SocketConnection;
using Xunit;

namespace CommonFrontEnd.Tests
{
    public class TouchlineQueueTests
    {
        // 001 queues its market watch's records right after it creates the window; the records
        // queued before a touchline takes them wait, and reach it in order once it does.
        [Fact]
        public void RecordsQueuedBeforeTheTouchlineOpensReachItInOrder()
        {
            var provider = MessageControlServiceProvider.GetInstance();
            provider.Touchline = null;
            var records = new[] { new MessageArrivedEventArgs("first record"), new MessageArrivedEventArgs("second record"), new MessageArrivedEventArgs("third record") };
            provider.AddMessageToTouchlineQueue(records[0]);
            provider.AddMessageToTouchlineQueue(records[1]);
            var rows = new List<MessageArrivedEventArgs>();

            provider.Touchline = e => rows.Add(e);
            provider.AddMessageToTouchlineQueue(records[2]);

            Assert.Equal(records, rows);
            Assert.Empty(provider.TouchlineQueue);
        }
    }
}
