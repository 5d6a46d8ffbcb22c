using System;
using System.Collections;

namespace SocketConnection
{
    /// <summary>
    /// The messages the program's sockets received, kept by message code (the text before the
    /// first "|") while LogSocketMessages is on, for the socket messages window.
    /// </summary>
    public static class SocketMessagesCollection
    {
        public static bool LogSocketMessages;
        private static readonly Hashtable mhtMessages = new Hashtable();

        /// <summary>Keeps each line of the received text under its message code.</summary>
        public static void Add(string pstrText)
        {
            if (!LogSocketMessages || pstrText == null) return;
            foreach (string lstrLine in pstrText.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (!int.TryParse(lstrLine.Split('|')[0].Trim(), out int lintCode)) continue;
                lock (mhtMessages)
                {
                    if (!(mhtMessages[lintCode] is ArrayList lalMessages)) mhtMessages[lintCode] = lalMessages = new ArrayList();
                    lalMessages.Add(lstrLine);
                }
            }
        }

        /// <summary>Message code to the list of its messages, in the order they arrived.</summary>
        public static Hashtable GetSocketMessages()
        {
            lock (mhtMessages) return (Hashtable)mhtMessages.Clone();
        }

        /// <summary>The codes of the messages that arrived, each under itself.</summary>
        public static Hashtable ReadArrivedMessages()
        {
            var lhtCodes = new Hashtable();
            lock (mhtMessages) foreach (object lobjCode in mhtMessages.Keys) lhtCodes[lobjCode] = lobjCode;
            return lhtCodes;
        }

        /// <summary>Message code to its name; no name file ships, so every code is unnamed.</summary>
        public static Hashtable ReadMessageCodeFiles() => new Hashtable();

        /// <summary>Message code to its column names by position; none ship, so columns are numbered.</summary>
        public static Hashtable ReadColumnHeaderFiles() => new Hashtable();
    }
}
