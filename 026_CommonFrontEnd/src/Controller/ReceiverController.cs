/*
 * Moves response buffers to decoding on the dispatcher thread by means of two timers.
 * ReceiveMessage starts a socket receive and then a timer whose ticks empty
 * MemoryManager.ReplyQueue into DecodeResponse. ReceiveBowMessage starts a second timer that moves
 * buffers from BroadcastListener.ResponseDataQueueBowToBolt into that same ReplyQueue, so both
 * paths end in DecodeResponse.
 */
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.SharedMemories;
using System;
using System.Windows.Threading;

namespace CommonFrontEnd.Controller
{
    public class ReceiverController
    {
        public static DispatcherTimer timer = new DispatcherTimer();
        public static DispatcherTimer timerBow = new DispatcherTimer();

        /// <summary>
        /// Each call adds another Tick handler to the shared static timer, so calling it twice
        /// makes every tick run Timer_Tick twice.
        /// </summary>
        public void ReceiveMessage()
        {
            MemoryManager.AsynchronousClient.Receive(MemoryManager.AsynchronousClient.sockXML);
            timer.Interval = new System.TimeSpan(0, 0, 0, 0, 1);
            timer.Tick += Timer_Tick;
            timer.Start();
        }
        private static void Timer_Tick(object sender, EventArgs e)
        {
            try
            {
                // Drains every queued buffer within one tick and breaks out once the queue is
                // empty. An exception is logged and ends the drain, and the remaining buffers wait
                // for the next tick.
                while (true)
                {
                    if (MemoryManager.ReplyQueue.Count > 0)
                    {
                        // The reader thread enqueues under the queue's lock; the dequeue takes it too.
                        byte[] data;
                        lock (MemoryManager.ReplyQueue)
                            data = MemoryManager.ReplyQueue.Dequeue();
                        if (data != null)
                            MemoryManager.DecodeResponse(data);
                    }
                    else
                    {
                        break;
                    }

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        public static void ReceiveBowMessage()
        {
            timerBow.Interval = new System.TimeSpan(0, 0, 0, 0, 1);
            timerBow.Tick += TimerBow_Tick;
            timerBow.Start();
        }
        private static void TimerBow_Tick(object sender, EventArgs e)
        {
            try
            {
                while (true)
                {
                    if (BroadcastListener.ResponseDataQueueBowToBolt.Count > 0)
                    {
                        byte[] data = BroadcastListener.ResponseDataQueueBowToBolt.Dequeue();
                        if (data != null)
                        {
                            // Reads the first four bytes as an Int32 in machine byte order, so
                            // data must be at least four bytes long. For example, 05 00 00 00
                            // gives 5 on a little-endian machine, and any nonzero result clears
                            // BowReqStatus.
                            int responseLength = BitConverter.ToInt32(data, 0);
                            if (responseLength != 0)
                            {
                                BowProcessor.BowReqStatus = false;
                            }
                            // The buffer is queued whether or not that length was zero.
                            lock (MemoryManager.ReplyQueue)
                            {
                                MemoryManager.ReplyQueue.Enqueue(data);
                            }
                        }
                    }
                    else
                    {
                        break;
                    }

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
