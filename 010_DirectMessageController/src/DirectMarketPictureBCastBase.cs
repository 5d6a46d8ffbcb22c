/*
 * Declares the abstract base for market-picture broadcast processors; each subclass supplies
 * MessageProcess, which receives the raw bytes, and shares the protected header fields and the
 * public objSubStructure record. The record carries per-instrument prices, quantities and buy and
 * sell depth arrays of PricePoint entries, whose length follows NoOfPricePoints. TimeofBroadTick
 * renders the header time as text.
 */
namespace DirectMessageController
{
	using System;

	public abstract class DirectMarketPictureBCastBase : IMessageProcessor
	{
		protected int MessageType;
		protected int ReservedField1;
		protected int ReservedField2;
		protected ushort ReservedField3;
		protected short Hour;
		protected short Minute;
		protected short Second;
		protected short Millisecond;
		protected short ReservedField4;
		protected short ReservedField5;
		protected short NoOfRecs;

		public SubStructure objSubStructure;

		/// <summary>
		/// Hour 9, Minute 5, Second 3 and Millisecond 7 give "9:5:3.7", with no zero padding.
		/// </summary>
		protected string TimeofBroadTick
		{
			get { return Hour + ":" + Minute + ":" + Second + "." + Millisecond; }
		}

		public abstract void MessageProcess(byte[] pobjBytes);

		public class SubStructure
		{
			private Int16 mshtNoOfPricePoints;

			public Int32 CommonCode;
			public Int32 Source;
			public Int32 Market;
			public string Time;
			public long InstrumentCode;
			public UInt64 NoofTrades;
			public Int64 Volume;
			public Int64 Value;
			public char TradeValueFlag;
			public char Trend;
			public char SixLakhFlag;
			public char ReservedField7;
			public Int16 MarketType;
			public Int16 SessionNo;
			public char LTP_Hour;
			public char LTP_Miniute;
			public char LTP_Second;
			public string LTP_MiliSecond;
			public string ReservedField8;
			public Int64 ReservedField9;
			public Int64 TimeStamp;
			public Int32 CloseRate;
			public Int64 LastTradeQty;
			public Int32 LTP;
			public Int32 OpenRate;
			public Int32 PreviousCloseRate;
			public Int32 HighRate;
			public Int32 LowRate;
			public Int32 ReservedField6;
			public Int32 Indicative_Equilbrium_Price;
			public Int64 Indicative_Equilbrium_Qty;
			public long TotalBidQty;
			public long TotalOfferQty;
			public Int32 LowerCircuitLimit;
			public Int32 UpperCircuitLimit;
			public Int32 WeightedAverage;
			public PricePoint[] BuyPricePoints;
			public PricePoint[] SellPricePoints;
			public Int32 Filler;
			public long OpenInterestQty;
			public long OpenInterestValue;
			public Int32 OpenInterestChange;
			public Int32 DecimalLocator;
			public Int64 UpperLimitExecutionPrice;
			public Int64 LowerLimitExecutionPrice;
			public Int64 ReservedField5;
			public Int64 ReservedField10;
			public double ImpliedVolatility;
			public Int64 CancelledBuyQty;
			public Int64 CancelledBuyOrders;
			public Int64 CancelledSellQty;
			public Int64 CancelledSellOrders;
			public Int64 ReservedField11;
			public Int64 ReservedField12;
			public Int64 ReservedField13;

			public Int16 NoOfPricePoints
			{
				get
				{
					return mshtNoOfPricePoints;
				}

				// Setting the count also sizes both depth arrays to match it.
				set
				{
					mshtNoOfPricePoints = value;

					// Array.Resize allocates when the array is null and keeps existing entries up
					// to the new length; added slots are null, so PricePoint objects must be
					// created for them. Setting 5 gives two arrays of length 5, and a negative
					// value throws.
					Array.Resize(ref BuyPricePoints, value);
					Array.Resize(ref SellPricePoints, value);

				}

			}

		}

		public class PricePoint
		{
			public Int32 BestBidRate;
			public Int64 TotalBidQty;
			public UInt64 NoOfBid;
			public Int64 Filler1;
			public Int32 Filler2;
		}
	}
}
