/*
 * Turns one open-interest record into a pipe-delimited text message. FillMessage copies the
 * record's source, market, common code, instrument id and open-interest quantity into private
 * fields, and GetMessage later joins them behind identifier 70. FillMessage must run first, since
 * GetMessage reads only what it stored, and on a fresh object the numeric fields are zero.
 */
using System;
using DirectMessageController;

namespace DirectMessageController
{
	/// <summary>
	/// Summary description for OpenIntrestMessageBean.
	/// </summary>
	public class OpenIntrestMessageBean:IMessageSender
	{
		/// <summary>
		/// Fixed first field of every message this class builds.
		/// </summary>
		private int MessageIdentifier = 70;

		private string Time;
		private Int32 Exchange;
		private Int32 Segment;
		private Int32 CommonToken;
		private string InstrumentType;
		private string Symbol;
		private string Series;
		private string ExpiryDate;
		private Int32 StrikePrice;
		private string OptionType;
		private Int32 VolumeTradedToday;
		private string LastTradePrice;
		private char NetChangeIndicator;
		private Int32 NetChange;
		private Int32 NetChangePercentage;
		private Int32 LastTradeQty;
		private string LastTradeTime;
		private Int32 AvgTradePrice;
		private char TrdValueFlg;
		private char Trend;
		private Int32 Quantity1;
		private Int32 Price1;
		private Int32 NumberOfOrders1;
		private Int32 Quantity2;
		private Int32 Price2;
		private Int32 NumberOfOrders2;
		private Int32 Quantity3;
		private Int32 Price3;
		private Int32 NumberOfOrders3;
		private Int32 Quantity4;
		private Int32 Price4;
		private Int32 NumberOfOrders4;
		private Int32 Quantity5;
		private Int32 Price5;
		private Int32 NumberOfOrders5;
		private Int32 Quantity6;
		private Int32 Price6;
		private Int32 NumberOfOrders6;
		private Int32 Quantity7;
		private Int32 Price7;
		private Int32 NumberOfOrders7;
		private Int32 Quantity8;
		private Int32 Price8;
		private Int32 NumberOfOrders8;
		private Int32 Quantity9;
		private Int32 Price9;
		private Int32 NumberOfOrders9;
		private Int32 Quantity10;
		private Int32 Price10;
		private Int32 NumberOfOrders10;
		private Int32 TotalBuyQty;
		private Int32 TotalSellQty;
		private Int32 ClosePrice;
		private Int32 OpenPrice;
		private Int32 HighPrice;
		private Int32 LowPrice;
		private Int32 Low52;
		private Int32 High52;
		private Int32 VALUETRADEDTODAY;
		private Int32 NUMBEROFTRADESTODAY;
		private Int32 UPPERCIRCUIT;
		private Int32 LOWERCIRCUIT;
		private Int32 BuyAvgPrice;
		private Int32 SellAvgPrice;
		private string LastUpdateTime;
		private Int32 TotalTradedValue;
		private string DailyPriceRange;
		private long OpenInterest;
		private Int32 CA;
		private long token;

		/// <summary>
		/// Holds the instrument id taken from the record; GetMessage does not write it, so callers
		/// read it through this property.
		/// </summary>
		public long TOKEN
		{
			get
			{
				return token;
			}
			set
			{
				token =  value;
			}
		}
	
		#region IMessageSender Members

		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				// A record of any other type makes this cast throw; the catch below only logs, so
				// the fields keep whatever the previous FillMessage call left in them.
				OpenIntrestBCastBase.OpenInterestDetail objSubStructure =(OpenIntrestBCastBase.OpenInterestDetail)pobjMessage;

				Exchange	= objSubStructure.Source;
				Segment		= objSubStructure.Market;
				CommonToken = objSubStructure.CommonCode;
				TOKEN		= objSubStructure.InstrumentId;
				OpenInterest = objSubStructure.OpenInterestQty;
					
			}
			catch(Exception e)
			{
				Global.WriteToLogFile("Error while FillMarketPictureMessage : " + e.Message);
			}
		}

		public string GetMessage() 
		{
			try
			{
				System.Text.StringBuilder sbTemp = new System.Text.StringBuilder();
				// The output is the identifier, an empty field, then exchange, segment, common
				// token and open interest, each closed by a pipe: values 1, 2, 500 and 12000 give
				// "70||1|2|500|12000|".
				sbTemp.Append(MessageIdentifier);
				sbTemp.Append("|"); sbTemp.Append("|");
				sbTemp.Append(Exchange);					sbTemp.Append("|");
				sbTemp.Append(Segment);						sbTemp.Append("|");
				sbTemp.Append(CommonToken);					sbTemp.Append("|");
				sbTemp.Append(OpenInterest);					sbTemp.Append("|");

				return (sbTemp.ToString());
			}
			catch(Exception e)
			{
				Global.WriteToLogFile("Error while GetMarketPictureMessage : " + e.Message);
				// A null return tells the caller the message could not be built, and the error is
				// only logged.
				return(null);
			}
		}
		#endregion
	}
}
