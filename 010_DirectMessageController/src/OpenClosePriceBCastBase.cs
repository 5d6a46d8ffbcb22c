/*
 * Declares the header properties and a per-instrument record of code, price and flag characters
 * that open and close price broadcast processors share. Each subclass supplies MessageProcess,
 * which takes the raw bytes, and objSubStructure holds the record.
 */
namespace DirectMessageController
{
	public abstract class OpenClosePriceBCastBase : IMessageProcessor
	{
		protected int MessageType { get; set; }
		protected int ReservedField { get; set; }
		protected int ReservedField1 { get; set; }
		protected ushort ReservedField2 { get; set; }
		protected short Hour { get; set; }
		protected short Minute { get; set; }
		protected short Seconds { get; set; }
		protected short MiliSeconds { get; set; }
		protected short ReservedField3 { get; set; }
		protected short ReservedField4 { get; set; }
		protected short NoOfRecs { get; set; }

		public SubStructure objSubStructure;

		public abstract void MessageProcess(byte[] pobjByte);

		public class SubStructure
		{
			public int InstrumentCode;
			public int Price;
			public char ReservedField5;
			public char Traded;
			public char ReservedField6;
			public char ReservedField7;
		}
	}

}
