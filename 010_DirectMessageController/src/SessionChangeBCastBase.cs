/*
 * Declares the header properties of a session change broadcast, including CurrentSession, for
 * processors that supply MessageProcess taking the raw bytes. It has no record type and no shared
 * state; each subclass decides how the bytes become these values.
 */
namespace DirectMessageController
{
	public abstract class SessionChangeBCastBase : IMessageProcessor
	{
		protected int MessageType { get; set; }
		protected int ReservedField { get; set; }
		protected int ReservedField1 { get; set; }
		protected ushort ReservedField2 { get; set; }
		protected short Hour { get; set; }
		protected short Minute { get; set; }
		protected short Second { get; set; }
		protected short MilliSecond { get; set; }
		protected short ReservedField3 { get; set; }
		protected short ReservedField4 { get; set; }
		protected short ReservedField5 { get; set; }
		protected short ReservedField6 { get; set; }
		protected short CurrentSession { get; set; }
		protected int ReservedField7 { get; set; }
		protected char ReservedField8 { get; set; }
		protected char ReservedField9 { get; set; }
		protected string ReservedField10 { get; set; }

		public abstract void MessageProcess(byte[] pobjBytes);
	}
}
