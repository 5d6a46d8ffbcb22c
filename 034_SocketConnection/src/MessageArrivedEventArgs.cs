/*
 * Wraps a received message for event handlers: the constructor trims the text and, when it is
 * longer than two characters, takes its code from the text before the first a.b.뻽() match, or else
 * assigns a.b.뻝() and prefixes a.b.뺷().
 */
using System;


namespace SocketConnection
{
	/// <summary>
	/// 수신된 메세지를 넘겨주는 MessageArrivedEventArgs클래스  
	/// </summary>
	public class MessageArrivedEventArgs: EventArgs 
	{ 
		private string messageString;
		private int messageLength;
		private string messageCode;
		private bool receiver;
		private char spaceChar;

		public MessageArrivedEventArgs(string pMessageString) 
		{
			spaceChar = Convert.ToChar(32);
			messageString = pMessageString.Trim();
			messageLength = messageString.Length;

			// For trimmed messages of two characters or fewer, messageCode stays null.
			if (MessageLength > 2)
			{
				if (MessageString.IndexOf(a.b.뻽()) >= 0)
				{
					messageCode = messageString.Substring(0, MessageString.IndexOf(a.b.뻽())).Trim();
				}
				else
				{
					messageCode = a.b.뻝();
					// messageLength was measured before this prefix is added, so it does not
					// include the prefix.
					messageString = a.b.뺷() + messageString;
				}
			}
		}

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
			set { 
				receiver =  value;
			}
		}
	} 
} 
