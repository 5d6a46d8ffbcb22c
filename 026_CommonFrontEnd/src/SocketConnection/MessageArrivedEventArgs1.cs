/*
 * Wraps one incoming text message as event data and splits off its leading code when the text is
 * long enough. The constructor does all the parsing, and the properties only expose the results.
 */
using System;

namespace CommonFrontEnd.SocketConnection
{
    /// <summary>
    /// Summary description for MessageArrivedEventArgs.
    /// </summary>
    public class MessageArrivedEventArgs1 : EventArgs
    {
        #region Private_Members
        private string messageString;
        private int messageLength;
        private string messageCode;
        private bool received;
        private char messageSeparator;
        #endregion
        public MessageArrivedEventArgs1(string pMessageString)
        {
            // Character 32 is the ASCII space.
            messageSeparator = Convert.ToChar(32);

            // Trimming happens first, so MessageLength counts the trimmed text. A null argument
            // throws here.
            messageString = pMessageString.Trim();

            messageLength = messageString.Length;

            // Text of two characters or fewer leaves MessageCode null and MessageString unchanged.
            if (messageLength > 2)
            {
                if (MessageString.IndexOf(VX_ENX_Lib.Constants.CONST_Block_blockBlock) >= 0)
                {
                    // The code is the trimmed text before the first block marker. For example, "AB
                    // |rest" with "|" as the marker gives "AB".
                    messageCode = messageString.Substring(0, MessageString.IndexOf(VX_ENX_Lib.Constants.CONST_Block_blockBlock)).Trim();
                }
                else
                {
                    messageCode = UIProcessOrders.CONST_EmptyField;
                    // MessageLength is not updated after this prefix is added, so it still holds
                    // the unprefixed length.
                    messageString = UIProcessOrders.CONST_Block + messageString;
                }
            }
        }
        #region Public_Properties
        public string MessageString
        {
            get { return messageString; }
        }
        public int MessageLength
        {
            get { return messageLength; }
        }
        public string MessageCode
        {
            get { return messageCode; }
        }
        public bool Receiver
        {
            set { received = value; }
        }
        #endregion
    }
}
