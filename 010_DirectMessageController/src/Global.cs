/*
 * Holds shared constants for price scaling, formatting and the message separator, a settable
 * decimal locator, and a log event that WriteToLogFile raises.
 */
namespace DirectMessageController
{
	using System;
	public static class Global
	{
		public const int PriceDivisior = 100;
		public const int CurrencyPriceDivisior = 10000;
		public const string CurrencyFormettor = "0.0000";
		public const string PriceFormettor = "0.00";
		public const string gstrMessageSeprator = "|";

		private static Int32 _DecimalLocator;
		internal static Int32 DecimalLocator
		{
			get
			{
				return _DecimalLocator;
			}
			set
			{
				_DecimalLocator = value;
			}
		}

		public delegate void LogWriting(string pstrMessage);
		public static event LogWriting LogWriter;

		/// <summary>
		/// Messages are dropped when no handler is subscribed.
		/// </summary>
		public static void WriteToLogFile(string pstrMessage)
		{
			if (LogWriter != null)
				LogWriter(pstrMessage);
		}
	}
}
