/*
 * Carries a message object and its type through an event.
 */
namespace DirectMessageController
{
	using System;

	public class MyEventArgs : EventArgs
	{
		public object objMessage { get; set; }
		public System.Type objMessageType { get; set; }
	}
}
