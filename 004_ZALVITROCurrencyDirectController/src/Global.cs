using System;

namespace ZALVITROCurrencyDirectController
{
	/// <summary>
	/// Helpers of the currency feed and its log hook; the relay attaches LogWriter.
	/// </summary>
	public static class Global
	{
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

		/// <summary>
		/// The exchange time stamp counts nanoseconds since 1 January 1970 (UTC); the result is
		/// local time, so a stamp of 0 gives midnight UTC in this machine's zone.
		/// </summary>
		public static DateTime ConvertNanoSecondsToDateTime(long plngNanoSeconds)
		{
			return new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddTicks(plngNanoSeconds / 100).ToLocalTime();
		}
	}
}
