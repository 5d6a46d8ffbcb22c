namespace ZALVITRODirectController
{
	/// <summary>
	/// Settings of the equity feed and its log hook; the relay attaches LogWriter.
	/// </summary>
	public static class Global
	{
		/// <summary>
		/// The market and price divisor given to ZALVITRODirectController.GetInstance.
		/// </summary>
		public static int Market;
		public static int PriceDivisior = 100;

		public delegate void LogWriting(string pstrMessage);
		public static event LogWriting LogWriter;

		/// <summary>
		/// With no handler attached, the message is dropped without any error.
		/// </summary>
		public static void WriteToLogFile(string pstrMessage)
		{
			if (LogWriter != null)
				LogWriter(pstrMessage);
		}
	}
}
