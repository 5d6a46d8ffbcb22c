using System;
using System.Text;
using DirectMessageController.NFCast_Base;

namespace DirectMessageController
{
	/// <summary>
	/// Builds the market picture (market by price) message, type 60, from a market picture
	/// broadcast. Fields 0 to 14 sit where the market watch message (61) has them; the five buy
	/// and five sell levels (quantity, price, orders) follow, then the totals and the day's prices.
	/// </summary>
	public class MarketPictureMessageBean : IMessageSender
	{
		private int MessageIdentifier = 60;

		private string LogTime = "";
		private int Source = 0;
		private int Market = 0;
		private long CommonToken = 0;
		private long NseToken = 0;
		private long token;
		private long VolumeTradedToday = 0;
		private int LastTradePrice = 0;
		private char NetChangeIndicator;
		private long LastTradeQuantity = 0;
		private string LastTradeTime = "";
		private int AverageTradePrice = 0;
		private DirectMarketPictureBCastBase.PricePoint[] BuyPricePoints;
		private DirectMarketPictureBCastBase.PricePoint[] SellPricePoints;
		private long TotalBuyQty = 0;
		private long TotalSellQty = 0;
		private int ClosePrice = 0;
		private int OpenPrice = 0;
		private int HighPrice = 0;
		private int LowPrice = 0;
		private int DecimalLocator = 0;
		private long UpperLimitExecutionPrice = 0;
		private long LowerLimitExecutionPrice = 0;
		private double ImpliedVolatility = 0;
		private SPOS.SubStructure objSPOS;

		/// <summary>
		/// The exchange's instrument code; the subscriptions of DataCollection are keyed by it.
		/// </summary>
		public long TOKEN
		{
			get { return token; }
			set { token = value; }
		}

		public void FillMessage(object pobjMessage, Type pobjMessageType)
		{
			try
			{
				// SPOS records carry only the cancelled order totals of an instrument.
				objSPOS = pobjMessage as SPOS.SubStructure;
				if (objSPOS != null)
				{
					TOKEN = objSPOS.InstrumentCode;
					return;
				}

				DirectMarketPictureBCastBase.SubStructure objSubStructure = (DirectMarketPictureBCastBase.SubStructure)pobjMessage;
				LogTime = objSubStructure.ReservedField8;
				Source = objSubStructure.Source;
				Market = objSubStructure.Market;
				CommonToken = objSubStructure.CommonCode;
				TOKEN = objSubStructure.InstrumentCode;
				VolumeTradedToday = objSubStructure.Volume;
				LastTradePrice = objSubStructure.LTP;
				NetChangeIndicator = objSubStructure.Trend;
				LastTradeQuantity = objSubStructure.LastTradeQty;
				LastTradeTime = (int)objSubStructure.LTP_Hour + ":" + (int)objSubStructure.LTP_Miniute + ":" + (int)objSubStructure.LTP_Second;
				AverageTradePrice = objSubStructure.WeightedAverage;
				BuyPricePoints = objSubStructure.BuyPricePoints;
				SellPricePoints = objSubStructure.SellPricePoints;
				TotalBuyQty = objSubStructure.TotalBidQty;
				TotalSellQty = objSubStructure.TotalOfferQty;
				ClosePrice = objSubStructure.PreviousCloseRate;
				OpenPrice = objSubStructure.OpenRate;
				HighPrice = objSubStructure.HighRate;
				LowPrice = objSubStructure.LowRate;
				DecimalLocator = objSubStructure.DecimalLocator;
				UpperLimitExecutionPrice = objSubStructure.UpperLimitExecutionPrice;
				LowerLimitExecutionPrice = objSubStructure.LowerLimitExecutionPrice;
				ImpliedVolatility = objSubStructure.ImpliedVolatility;
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error while FillMarketPictureMessage : " + e.Message);
			}
		}

		public string GetMessage()
		{
			try
			{
				StringBuilder sbTemp = AppendIdentity(new StringBuilder());
				sbTemp.Append(VolumeTradedToday); sbTemp.Append("|");
				sbTemp.Append(Price(LastTradePrice)); sbTemp.Append("|");
				sbTemp.Append(NetChangeIndicator); sbTemp.Append("|");
				// Same change rule as the market watch message: no traded volume gives no change.
				long lngNetChange = VolumeTradedToday > 0 ? LastTradePrice - ClosePrice : 0;
				sbTemp.Append(Price(lngNetChange)); sbTemp.Append("|");
				sbTemp.Append(ClosePrice != 0 ? ((decimal)(lngNetChange * 100) / ClosePrice).ToString("0.00") : "0"); sbTemp.Append("|");
				sbTemp.Append(LastTradeQuantity); sbTemp.Append("|");
				sbTemp.Append(LastTradeTime); sbTemp.Append("|");
				sbTemp.Append(Price(AverageTradePrice)); sbTemp.Append("|");
				AppendPricePoints(sbTemp, BuyPricePoints);
				AppendPricePoints(sbTemp, SellPricePoints);
				sbTemp.Append(TotalBuyQty); sbTemp.Append("|");
				sbTemp.Append(TotalSellQty); sbTemp.Append("|");
				sbTemp.Append(Price(ClosePrice)); sbTemp.Append("|");
				sbTemp.Append(Price(OpenPrice)); sbTemp.Append("|");
				sbTemp.Append(Price(HighPrice)); sbTemp.Append("|");
				sbTemp.Append(Price(LowPrice)); sbTemp.Append("|");
				return sbTemp.ToString();
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error while GetMarketPictureMessage : " + e.Message);
				return null;
			}
		}

		/// <summary>
		/// The LPP range layout: the identity fields, then the lower and upper execution limits
		/// and the implied volatility.
		/// </summary>
		public string GetMessage_LPP()
		{
			try
			{
				StringBuilder sbTemp = AppendIdentity(new StringBuilder());
				sbTemp.Append(Price(LowerLimitExecutionPrice)); sbTemp.Append("|");
				sbTemp.Append(Price(UpperLimitExecutionPrice)); sbTemp.Append("|");
				sbTemp.Append(ImpliedVolatility); sbTemp.Append("|");
				return sbTemp.ToString();
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error while GetMarketPictureMessage_LPP : " + e.Message);
				return null;
			}
		}

		/// <summary>
		/// The SPOS layout: the instrument, then its cancelled buy and sell quantities and orders.
		/// </summary>
		public string GetMessage_SPOS()
		{
			try
			{
				StringBuilder sbTemp = AppendIdentity(new StringBuilder());
				sbTemp.Append(objSPOS.CancelledBuyQty); sbTemp.Append("|");
				sbTemp.Append(objSPOS.CancelledBuyOrders); sbTemp.Append("|");
				sbTemp.Append(objSPOS.CancelledSellQty); sbTemp.Append("|");
				sbTemp.Append(objSPOS.CancelledSellOrders); sbTemp.Append("|");
				return sbTemp.ToString();
			}
			catch (Exception e)
			{
				Global.WriteToLogFile("Error while GetMarketPictureMessage_SPOS : " + e.Message);
				return null;
			}
		}

		private StringBuilder AppendIdentity(StringBuilder sbTemp)
		{
			sbTemp.Append(MessageIdentifier); sbTemp.Append("|");
			sbTemp.Append(LogTime); sbTemp.Append("|");
			sbTemp.Append(Source); sbTemp.Append("|");
			sbTemp.Append(Market); sbTemp.Append("|");
			sbTemp.Append(CommonToken); sbTemp.Append("|");
			sbTemp.Append(NseToken); sbTemp.Append("|");
			sbTemp.Append(TOKEN); sbTemp.Append("|");
			return sbTemp;
		}

		/// <summary>
		/// Five levels of quantity, price and orders; a level that was not sent is written as
		/// zeros.
		/// </summary>
		private void AppendPricePoints(StringBuilder sbTemp, DirectMarketPictureBCastBase.PricePoint[] pobjPricePoints)
		{
			for (int intLevel = 0; intLevel < 5; intLevel++)
			{
				DirectMarketPictureBCastBase.PricePoint objPoint = (pobjPricePoints != null && intLevel < pobjPricePoints.Length) ? pobjPricePoints[intLevel] : null;
				sbTemp.Append(objPoint == null ? 0 : objPoint.TotalBidQty); sbTemp.Append("|");
				sbTemp.Append(Price(objPoint == null ? 0 : objPoint.BestBidRate)); sbTemp.Append("|");
				sbTemp.Append(objPoint == null ? 0 : objPoint.NoOfBid); sbTemp.Append("|");
			}
		}

		/// <summary>
		/// The price scale of the market watch message: market 4 has four implied decimals,
		/// source 1 with market 3 follows the record's DecimalLocator, all others have two.
		/// </summary>
		private string Price(long plngRawPrice)
		{
			if (Market == 4)
				return ((decimal)plngRawPrice / 10000).ToString();
			if (Source == 1 && Market == 3 && DecimalLocator >= 1 && DecimalLocator <= 4)
				return ((decimal)plngRawPrice / (decimal)Math.Pow(10, DecimalLocator)).ToString("." + new string('0', DecimalLocator));
			return ((decimal)plngRawPrice / Global.PriceDivisior).ToString();
		}
	}
}
