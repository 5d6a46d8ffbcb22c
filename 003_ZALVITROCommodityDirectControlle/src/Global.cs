using System;

namespace ZALVITROCommodityDirectController
{
	/// <summary>
	/// Helpers of the commodity feed and its log hook; the relay attaches LogWriter.
	/// </summary>
	public static class Global
	{
		/// <summary>
		/// The decimal locator of the last commodity record that carried one.
		/// </summary>
		public static int DecimalLocator;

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
