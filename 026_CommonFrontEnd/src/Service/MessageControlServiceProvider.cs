using System;
using System.Collections.Concurrent;
using SocketConnection;

namespace CommonFrontEnd.Service
{
    /// <summary>
    /// Hands the records meant for the touchline to the market watch that is open: records queued
    /// before it opens wait in the queue.
    /// </summary>
    public class MessageControlServiceProvider
    {
        private static readonly MessageControlServiceProvider instance = new MessageControlServiceProvider();
        private Action<MessageArrivedEventArgs> touchline;

        public static MessageControlServiceProvider GetInstance() => instance;

        public ConcurrentQueue<MessageArrivedEventArgs> TouchlineQueue { get; } = new ConcurrentQueue<MessageArrivedEventArgs>();

        /// <summary>The market watch that takes each record; setting it delivers what is queued.</summary>
        public Action<MessageArrivedEventArgs> Touchline
        {
            get => touchline;
            set
            {
                touchline = value;
                DispatchTouchlineQueue();
            }
        }

        public void AddMessageToTouchlineQueue(MessageArrivedEventArgs message)
        {
            TouchlineQueue.Enqueue(message);
            DispatchTouchlineQueue();
        }

        private void DispatchTouchlineQueue()
        {
            Action<MessageArrivedEventArgs> target = touchline;
            if (target == null)
                return;
            while (TouchlineQueue.TryDequeue(out MessageArrivedEventArgs message))
                target(message);
        }
    }
}
