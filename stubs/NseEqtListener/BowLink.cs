// Stand-in for the native back-office (BOW) link DLL that 002's BroadcastListener calls
// (NseEqtListener.SendToDLL), which can't be had: the DLL carries the BOW requests to the
// back-office server and passes its replies back. This stand-in takes each request and answers
// none, as a link whose server does not reply.
using System;

namespace NseEqtListener
{
    public static class BowLink
    {
        /// <summary>
        /// Opens the link on a channel; the link would hand each reply to the handler.
        /// </summary>
        public static void Start(int channel, Action<byte[]> reply)
        {
        }

        /// <summary>
        /// Takes a request of the given type, whose reply would come as replyType; 0 is sent.
        /// </summary>
        public static int Send(object request, int requestType, int replyType)
        {
            return 0;
        }
    }
}
