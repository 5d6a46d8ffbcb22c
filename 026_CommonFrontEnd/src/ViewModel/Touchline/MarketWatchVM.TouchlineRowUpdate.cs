/*
 * Takes one broadcast price record and writes it into the market-watch row at a given index,
 * formatting prices to a per-instrument decimal count and setting nullable flags and foreground
 * values that tell the view whether each figure rose, fell or held. Before overwriting, it
 * captures the old best bid and ask, last traded price and quantity, quantities and traded value,
 * so every trend check compares the pre-update value with the new one. It also reads the static
 * master dictionaries in SharedMemories for the derivative premium, 52-week data and commodity
 * tender dates. Any exception is logged and swallowed, which can leave a row partly updated. The
 * counter is raised after the body finishes or throws, but not after the early returns.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.View.Touchline;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Linq;
using System.Windows.Threading;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using Infrastructure;
using CommonFrontEnd.SharedMemories;
using System.Xml.Serialization;
using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionClock = MarketWatch.Shared.SessionData;
    public partial class MarketWatchVM : INotifyPropertyChanged
	{
		/// <summary>
		/// Updates row index from scripDetails. DecimalPnt and the static MarketWatchVM.index are
		/// shared fields set here, so DecimalPnt must be settled before any price is formatted. An
		/// index outside either collection throws inside the try and is only logged.
		/// </summary>
		private void UpdateTouchlineRow(int index, ScripDetails scripDetails)
		{
			try
			{
				// An empty grid has nothing to update. Returning here also skips the counter
				// increment at the end.
				if (touchlineRows.Count == 0)
				{
					return;
				}
				// The row's token must equal the record's code. On a mismatch the event is logged
				// and the record is dropped without touching the row, so one instrument's prices
				// never land on another's row. A non-numeric token makes Convert.ToInt32 throw,
				// and the catch logs it.
				if (Convert.ToInt32(ObjTouchlineDataCollection[index].MWRFToken0) != scripDetails.ScriptCode_ZalvitroToken_NseToken)
				{
					Logger.WriteLog(CW2.XA69());
					return;
				}
				string segmentID = CommonFunctions.GetSegmentID(ObjTouchlineDataCollection[index].Scriptcode0);
				MarketWatchVM.index = index;
				int scripCode = ObjTouchlineDataCollection[index].Scriptcode0;
				// Sets the decimal count. It is 4 when the record's segment matches CW2.XA32(),
				// and otherwise comes from a lookup by scrip code and segment. The test on the
				// market field below can force 4 as well, so either field matching gives 4.
				if (scripDetails.Segment_Market == CW2.XA32())
				{
					DecimalPnt = 4;
				}
				else
				{
					DecimalPnt = CommonFunctions.GetDecimal(ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), segmentID);
				}
				if (!string.IsNullOrEmpty(scripDetails.market) && scripDetails.market == CW2.XA32())
				{
					DecimalPnt = 4;
				}
				double buyQualtity10 = ObjTouchlineDataCollection[index].BuyQualtity10;
				double? bestBuyRate = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].BuyRate10)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].BuyRate10)) : null;
				double sellQuantity = ObjTouchlineDataCollection[index].SellQuantity10;
				double? bestSellRate = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].SellRate10)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].SellRate10)) : null;
				double? previousLtp = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].LTP0)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].LTP0)) : null;
				double? previousLtq = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].LTQ10)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].LTQ10)) : null;
				// The bid rate is shown when the bid quantity is positive. For scrip codes above
				// 10,000,000 a positive rate alone is enough. For example, code 10000001 with
				// quantity 0 and rate 250.5 still shows the rate. In every other case the cell is
				// cleared to empty.
				ObjTouchlineDataCollection[index].BuyQualtity10 = scripDetails.BuyQtyL;
				if (scripDetails.BuyQtyL > 0.0)
				{
					ObjTouchlineDataCollection[index].BuyRate10 = CommonFunctions.FormatPrice(scripDetails.BuyRateL, DecimalPnt, scripCode);
				}
				else if (scripCode > 10000000 && scripDetails.BuyRateL > 0.0)
				{
					ObjTouchlineDataCollection[index].BuyRate10 = CommonFunctions.FormatPrice(scripDetails.BuyRateL, DecimalPnt, scripCode);
				}
				else
				{
					ObjTouchlineDataCollection[index].BuyRate10 = string.Empty;
				}
				// The ask side follows the same rule as the bid side: a positive quantity, or a
				// high scrip code with a positive rate, shows the rate, and otherwise the cell is
				// cleared.
				touchlineRows[index].SellQuantity10 = scripDetails.SellQtyL;
				if (scripDetails.SellQtyL > 0.0)
				{
					ObjTouchlineDataCollection[index].SellRate10 = CommonFunctions.FormatPrice(scripDetails.SellRateL, DecimalPnt, scripCode);
				}
				else if (scripCode > 10000000 && scripDetails.SellRateL > 0.0)
				{
					ObjTouchlineDataCollection[index].SellRate10 = CommonFunctions.FormatPrice(scripDetails.SellRateL, DecimalPnt, scripCode);
				}
				else
				{
					ObjTouchlineDataCollection[index].SellRate10 = string.Empty;
				}
				// The last traded price is always written through the overload that takes the
				// scrip code. That is the same call made for segment CW2.XA1C().
				ObjTouchlineDataCollection[index].LTP0 = CommonFunctions.FormatPrice(scripDetails.lastTradeRateL, DecimalPnt, scripCode);
				if (segmentID == CW2.XA1C())
				{
					ObjTouchlineDataCollection[index].LTP0 = CommonFunctions.FormatPrice(scripDetails.lastTradeRateL, DecimalPnt, scripCode);
				}
				// When the formatted indicative equilibrium price equals CW2.XA1B(), the cell
				// shows CW2.XA1D() instead. The quantity is then set to zero whenever the price
				// cell holds either constant, so no quantity is shown without a price.
				ObjTouchlineDataCollection[index].IndEqPrice = ((CommonFunctions.FormatPrice(scripDetails.IndicateEqPrice, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.IndicateEqPrice, DecimalPnt) : CW2.XA1D());
				touchlineRows[index].IndEqQty = ((touchlineRows[index].IndEqPrice == CW2.XA1B() || touchlineRows[index].IndEqPrice == CW2.XA1D()) ? 0.0 : scripDetails.IndicateEqQty);
				touchlineRows[index].NoOfTrds0 = scripDetails.NoOfTrades;
				ObjTouchlineDataCollection[index].BRP = ((CommonFunctions.FormatPrice(scripDetails.BRP, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.BRP, DecimalPnt) : CW2.XA1D());
				// The previous traded value defaults to 0 and is read from the cell only when the
				// cell isn't CW2.XA1D(). This gives the rise check in the unit-less branch a
				// baseline.
				double? previousTradedValue = new double?(0.0);
				if (ObjTouchlineDataCollection[index].TotTradedValL0 != CW2.XA1D())
				{
					previousTradedValue = new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].TotTradedValL0));
				}
				// Units 'C' and 'L' cast the value to int before formatting, so the fraction is
				// dropped. For example, 1234.56 goes in as 1234. The other units round to two
				// places, and only that branch updates the rise flag: true on a rise, false when
				// unchanged, and left as is on a fall.
				if (scripDetails.Unit_c == 'C')
				{
					ObjTouchlineDataCollection[index].TotTradedValL0 = string.Format(CW2.XA1E(), CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2), CW2.XA50());
				}
				else if (scripDetails.Unit_c == 'L')
				{
					ObjTouchlineDataCollection[index].TotTradedValL0 = string.Format(CW2.XA1E(), CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2), CW2.XA48());
				}
				else
				{
					ObjTouchlineDataCollection[index].TotTradedValL0 = string.Format(CW2.XA13(), Math.Round(scripDetails.TrdValue, 2).ToString(CW2.XA49()));
					if (ObjTouchlineDataCollection[index].TotTradedValL0 != CW2.XA1D() && Convert.ToDouble(ObjTouchlineDataCollection[index].TotTradedValL0) > previousTradedValue)
					{
						ObjTouchlineDataCollection[index].IsPreviousTotalTradeVal0 = true;
					}
					else if (ObjTouchlineDataCollection[index].TotTradedValL0 != CW2.XA1D() && Convert.ToDouble(ObjTouchlineDataCollection[index].TotTradedValL0) == previousTradedValue)
					{
						ObjTouchlineDataCollection[index].IsPreviousTotalTradeVal0 = false;
					}
				}
				// The last trade time changes only when a trade quantity arrived. The update time
				// is kept unless the record sends CW2.XA4C().
				if (scripDetails.lastTradeQtyL > 0.0)
				{
					touchlineRows[index].LastTradeTime0 = scripDetails.LastTradeTime;
				}
				if (scripDetails.LastUpdTime != CW2.XA4C())
				{
					touchlineRows[index].LstUpdtTimeL0 = scripDetails.LastUpdTime;
				}
				// Premium or discount applies only to segment CW2.XA25(). The instrument type
				// selects which broadcast lookup supplies the underlying LTP, and the premium is
				// this row's LTP minus that LTP, worked in decimal. For example, 105.50 minus
				// 100.25 gives 5.25. A scrip code missing from the derivative dictionary throws
				// KeyNotFoundException, which is caught, so the rest of the row is left unchanged.
				if (CommonFunctions.GetSegmentID(scripCode) == CW2.XA25())
				{
					if (SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].InstrumentType == CW2.XA21())
					{
						string underlyingLtp = CommonFunctions.GetLTPBCast(Convert.ToInt32(SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].AssestTokenNum), CW2.XA4B());
						string ltp = ObjTouchlineDataCollection[index].LTP0;
						if (!string.IsNullOrEmpty(underlyingLtp) && !string.IsNullOrEmpty(ltp))
						{
							touchlineRows[index].PremDisc = Convert.ToString(Convert.ToDecimal(ltp) - Convert.ToDecimal(underlyingLtp));
						}
						else
						{
							touchlineRows[index].PremDisc = string.Empty;
						}
					}
					else if (SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].InstrumentType == CW2.XA1A())
					{
						string underlyingLtp = CommonFunctions.GetLTPBCast(Convert.ToInt32(SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripCode].AssestTokenNum), CW2.XA4D());
						string ltp = ObjTouchlineDataCollection[index].LTP0;
						if (!string.IsNullOrEmpty(underlyingLtp) && !string.IsNullOrEmpty(ltp))
						{
							touchlineRows[index].PremDisc = Convert.ToString(Convert.ToDecimal(ltp) - Convert.ToDecimal(underlyingLtp));
						}
						else
						{
							touchlineRows[index].PremDisc = string.Empty;
						}
					}
				}
				else
				{
					touchlineRows[index].PremDisc = string.Empty;
				}
				// Reads the previous change before the cell is rewritten. Both trend flags are
				// reset to null, so each update starts neutral.
				double previousChange = 0.0;
				if (touchlineRows[index].ChangeL0 != CW2.XA1D())
				{
					double.TryParse(touchlineRows[index].ChangeL0, out previousChange);
				}
				touchlineRows[index].IsUptrendDowntrend = null;
				touchlineRows[index].IsChangeValueUp0 = null;
				// Values of zero or more get the CW2.XA12() prefix, and negative values carry
				// their own minus sign.
				if (scripDetails.ChangeVal >= 0.0)
				{
					touchlineRows[index].ChangeL0 = CW2.XA12() + scripDetails.ChangeVal.ToString(CW2.XA49());
				}
				else
				{
					touchlineRows[index].ChangeL0 = scripDetails.ChangeVal.ToString(CW2.XA49());
				}
				// A direction is set only when a previous change exists and isn't exactly zero.
				// For example, a move from +1.50 to +2.00 sets true. The first update, or a
				// previous value of exactly 0, leaves the flag null.
				if (previousChange != 0.0)
				{
					double currentChange = 0.0;
					double.TryParse(touchlineRows[index].ChangeL0, out currentChange);
					if (previousChange < currentChange)
					{
						touchlineRows[index].IsChangeValueUp0 = true;
					}
					else if (previousChange > currentChange)
					{
						touchlineRows[index].IsChangeValueUp0 = false;
					}
					else
					{
						touchlineRows[index].IsChangeValueUp0 = null;
					}
				}
				// With coloured symbols on, the change indicator picks true or false. An indicator
				// matching neither constant leaves the colour flag as it was. With coloured
				// symbols off, the flag is cleared.
				if (showSymbolColored)
				{
					if (ObjTouchlineDataCollection[index].ChangeInd0 == CW2.XA12())
					{
						ObjTouchlineDataCollection[index].ShowSymbolColored = true;
					}
					else if (ObjTouchlineDataCollection[index].ChangeInd0 == CW2.XA24())
					{
						ObjTouchlineDataCollection[index].ShowSymbolColored = false;
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ShowSymbolColored = null;
				}
				double previousChangePercent = 0.0;
				double currentChangePercent = 0.0;
				double.TryParse(scripDetails.ChangePercentage, out currentChangePercent);
				if (touchlineRows[index].ChangePercentage0 != null && touchlineRows[index].ChangePercentage0 != CW2.XA1D())
				{
					// The stored percentage carries the suffix appended below. The last two
					// characters are removed before parsing, which assumes that suffix is two
					// characters long. If its length changes, the parse fails, previousChangePercent stays 0,
					// and every positive change reads as a rise.
					double.TryParse(touchlineRows[index].ChangePercentage0.Remove(touchlineRows[index].ChangePercentage0.Length - 2, 2), out previousChangePercent);
				}
				if (currentChangePercent >= 0.0)
				{
					// When the feed sends no percentage, currentChangePercent parses to 0 and the cell keeps
					// its old text. The trend below still compares 0 against the old value.
					if (scripDetails.ChangePercentage != null)
					{
						touchlineRows[index].ChangePercentage0 = CW2.XA12() + scripDetails.ChangePercentage + CW2.XA4E();
					}
				}
				else
				{
					touchlineRows[index].ChangePercentage0 = scripDetails.ChangePercentage + CW2.XA4E();
				}
				// Compares the parsed percentages. For example, an old cell of 1.20 plus the
				// suffix and a new value of 1.50 give true, and equal values give null.
				if (currentChangePercent > previousChangePercent)
				{
					touchlineRows[index].IsChangePercentUp0 = true;
				}
				else if (currentChangePercent < previousChangePercent)
				{
					touchlineRows[index].IsChangePercentUp0 = false;
				}
				else
				{
					touchlineRows[index].IsChangePercentUp0 = null;
				}
				// In segment CW2.XA26() a placeholder open is shown as CW2.XA49(). Elsewhere, an
				// open that formats to CW2.XA49() keeps the previous cell text, so an empty open
				// doesn't wipe a known one.
				if (CommonFunctions.FormatPrice(scripDetails.openRateL, DecimalPnt) == CW2.XA1D() && segmentID == CW2.XA26())
				{
					ObjTouchlineDataCollection[index].OpenRateL0 = CW2.XA49();
				}
				else
				{
					ObjTouchlineDataCollection[index].OpenRateL0 = ((!(CommonFunctions.FormatPrice(scripDetails.openRateL, DecimalPnt) == CW2.XA49())) ? CommonFunctions.FormatPrice(scripDetails.openRateL, DecimalPnt) : ObjTouchlineDataCollection[index].OpenRateL0);
				}
				// A zero close falls back to the previous close, when that is non-zero and doesn't
				// format to CW2.XA1D(). When both are zero the cell keeps its old value. The
				// stored close is parsed back to double from the formatted text.
				if (scripDetails.closeRateL == 0.0)
				{
					if (scripDetails.PrevcloseRateL != 0.0)
					{
						if (CommonFunctions.FormatPrice(scripDetails.PrevcloseRateL, DecimalPnt, scripCode) != CW2.XA1D())
						{
							ObjTouchlineDataCollection[index].CloseRateL0 = Convert.ToDouble(CommonFunctions.FormatPrice(scripDetails.PrevcloseRateL, DecimalPnt, scripCode));
						}
					}
				}
				else if (CommonFunctions.FormatPrice(scripDetails.closeRateL, DecimalPnt) != CW2.XA1D())
				{
					ObjTouchlineDataCollection[index].CloseRateL0 = Convert.ToDouble(CommonFunctions.FormatPrice(scripDetails.closeRateL, DecimalPnt));
				}
				// The previous high is parsed before the cell is rewritten. A parse failure leaves
				// it at 0, so the first real high always reads as a rise.
				double previousHighRate = 0.0;
				double.TryParse(ObjTouchlineDataCollection[index].HighRateL0, out previousHighRate);
				double currentHighRate = 0.0;
				ObjTouchlineDataCollection[index].HighRateL0 = ((CommonFunctions.FormatPrice(scripDetails.highRateL, DecimalPnt) == CW2.XA1B()) ? ((!(segmentID == CW2.XA26())) ? CW2.XA1D() : CW2.XA49()) : CommonFunctions.FormatPrice(scripDetails.highRateL, DecimalPnt));
				// In segment CW2.XA26() a placeholder high is shown as CW2.XA49() and the flag is
				// left alone. Otherwise the flag is only ever true, on a new high, or null,
				// because a high can't legitimately fall.
				if (CommonFunctions.FormatPrice(scripDetails.highRateL, DecimalPnt) == CW2.XA1D() && segmentID == CW2.XA26())
				{
					ObjTouchlineDataCollection[index].HighRateL0 = CW2.XA49();
				}
				else
				{
					ObjTouchlineDataCollection[index].HighRateL0 = ((CommonFunctions.FormatPrice(scripDetails.highRateL, DecimalPnt) == CW2.XA1B()) ? CW2.XA1D() : CommonFunctions.FormatPrice(scripDetails.highRateL, DecimalPnt));
					double.TryParse(ObjTouchlineDataCollection[index].HighRateL0, out currentHighRate);
					if (currentHighRate > previousHighRate)
					{
						ObjTouchlineDataCollection[index].IsHighPriceUp0 = true;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsHighPriceUp0 = null;
					}
				}
				// The low mirrors the high: the flag is false on a new low and null otherwise. A
				// previous low of 0, from a failed or empty parse, means a new low never
				// registers.
				double previousLowRate = 0.0;
				double.TryParse(ObjTouchlineDataCollection[index].LowRateL0, out previousLowRate);
				double currentLowRate = 0.0;
				if (CommonFunctions.FormatPrice(scripDetails.lowRateL, DecimalPnt) == CW2.XA1D() && segmentID == CW2.XA26())
				{
					ObjTouchlineDataCollection[index].LowRateL0 = CW2.XA49();
				}
				else
				{
					ObjTouchlineDataCollection[index].LowRateL0 = ((CommonFunctions.FormatPrice(scripDetails.lowRateL, DecimalPnt) == CW2.XA1B()) ? CW2.XA1D() : CommonFunctions.FormatPrice(scripDetails.lowRateL, DecimalPnt));
					double.TryParse(ObjTouchlineDataCollection[index].LowRateL0, out currentLowRate);
					if (currentLowRate < previousLowRate)
					{
						ObjTouchlineDataCollection[index].IsLowPriceUp0 = false;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsLowPriceUp0 = null;
					}
				}
				// Rows in market CW2.XA32() hold their circuit limits as fractions scaled by 100
				// before formatting. For example, 0.25 becomes 25. Other markets format the limits
				// as they are. CW2.XA1B() results show CW2.XA1D().
				if (ObjTouchlineDataCollection[index].MWRFMarket0 == CW2.XA32())
				{
					ObjTouchlineDataCollection[index].UpperCtLmt0 = ((CommonFunctions.FormatPrice(scripDetails.UprCtLmt * 100.0, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.UprCtLmt * 100.0, DecimalPnt) : CW2.XA1D());
					ObjTouchlineDataCollection[index].LowerCtLmt0 = ((CommonFunctions.FormatPrice(scripDetails.LowerCtLmt * 100.0, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.LowerCtLmt * 100.0, DecimalPnt) : CW2.XA1D());
				}
				else
				{
					ObjTouchlineDataCollection[index].UpperCtLmt0 = ((CommonFunctions.FormatPrice(scripDetails.UprCtLmt, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.UprCtLmt, DecimalPnt) : CW2.XA1D());
					ObjTouchlineDataCollection[index].LowerCtLmt0 = ((CommonFunctions.FormatPrice(scripDetails.LowerCtLmt, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(scripDetails.LowerCtLmt, DecimalPnt) : CW2.XA1D());
				}
				// Captures the total bid and ask quantities before they are overwritten. They are
				// wrapped in nullable, so they always have a value.
				double? previousTotalBuyQty = new double?(ObjTouchlineDataCollection[index].TotBuyQtyL0);
				ObjTouchlineDataCollection[index].TotBuyQtyL0 = scripDetails.totBuyQtyL;
				double? previousTotalSellQty = new double?(ObjTouchlineDataCollection[index].TotSellQtyL0);
				ObjTouchlineDataCollection[index].TotSellQtyL0 = scripDetails.totSellQtyL;
				ObjTouchlineDataCollection[index].WtAvgRateL = scripDetails.wtAvgRateL.ToString();
				ObjTouchlineDataCollection[index].CtVolume0 = ((scripDetails.TrdVolume > 0.0) ? scripDetails.TrdVolume : 0.0);
				// The contract value is the traded value divided by 100, then the CW2.XA1F()
				// separator, then the unit character. For example, 123456 with unit 'C' gives
				// 1234.56, the separator and C.
				ObjTouchlineDataCollection[index].CtValue = scripDetails.TrdValue / Math.Pow(10.0, 2.0) + CW2.XA1F() + scripDetails.Unit_c;
				string scripSegment = CommonFunctions.GetSegmentID(ObjTouchlineDataCollection[index].Scriptcode0);
				// OI is overwritten only when the feed supplies it. Otherwise the last known value
				// stays.
				if (!string.IsNullOrEmpty(scripDetails.OI))
				{
					ObjTouchlineDataCollection[index].OIValue0 = scripDetails.OI;
				}
				// The DPR from the master lookup is divided by 10,000,000 and formatted with
				// CW2.XA51() when DecimalPnt is 2, and with CW2.XA36() otherwise. Equity and debt
				// segments get empty text.
				string dprText;
				if (DecimalPnt == 2)
				{
					dprText = string.Format(CW2.XA51(), Convert.ToDouble(CommonFunctions.GetDPR(ObjTouchlineDataCollection[index].Scriptcode0, Exchange.ZALVITRO.ToString(), scripSegment)) / 10000000.0);
				}
				else
				{
					dprText = string.Format(CW2.XA36(), Convert.ToDouble(CommonFunctions.GetDPR(ObjTouchlineDataCollection[index].Scriptcode0, Exchange.ZALVITRO.ToString(), scripSegment)) / 10000000.0);
				}
				if (scripSegment == ConstantMessages.Equity || scripSegment == ConstantMessages.Debt)
				{
					dprText = string.Empty;
				}
				// The strike price from the master is scaled down by 10 to the power DecimalPnt.
				// For example, 2500000 with 4 decimals gives 250. The value is written only when
				// the text differs from CW2.XA1D().
				string strikePriceText = string.Empty;
				if (DecimalPnt == 2)
				{
					string strikePrice = CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment);
					if (!string.IsNullOrEmpty(strikePrice) && CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment) != CW2.XA1D())
					{
						strikePriceText = string.Format(CW2.XA51(), Convert.ToDouble(CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment)) / Math.Pow(10.0, DecimalPnt));
					}
				}
				else
				{
					string strikePrice = CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment);
					if (!string.IsNullOrEmpty(strikePrice) && CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment) != CW2.XA1D())
					{
						strikePriceText = string.Format(CW2.XA36(), Convert.ToDouble(CommonFunctions.GetStrikePrice((long)ObjTouchlineDataCollection[index].Scriptcode0, CW2.XA57(), scripSegment)) / Math.Pow(10.0, DecimalPnt));
					}
				}
				if (strikePriceText != CW2.XA1D())
				{
					ObjTouchlineDataCollection[index].StrikePriceL0 = strikePriceText;
				}
				ObjTouchlineDataCollection[index].NoOfTrds0 = scripDetails.NoOfTrades;
				double currentLtp = (ObjTouchlineDataCollection[index].LTP0 != CW2.XA1D()) ? Convert.ToDouble(ObjTouchlineDataCollection[index].LTP0) : 0.0;
				// Bid quantity flash runs only when both the old and new quantities are non-zero.
				// A rise sets the flag true and the CW2.XA39() colour. A fall sets false and
				// CW2.XA44(). An unchanged quantity keeps the previous flash while a market column
				// sort is active, and otherwise clears it.
				if (ObjTouchlineDataCollection[index].BuyQualtity10 != 0.0 && buyQualtity10 != 0.0)
				{
					if (buyQualtity10 < ObjTouchlineDataCollection[index].BuyQualtity10)
					{
						ObjTouchlineDataCollection[index].IsUptrendFlash0 = true;
						ObjTouchlineDataCollection[index].IsFGBuyQTY = true;
						ObjTouchlineDataCollection[index].ForegroundColorBuyQuantity = CW2.XA39();
					}
					else if (buyQualtity10 > ObjTouchlineDataCollection[index].BuyQualtity10)
					{
						ObjTouchlineDataCollection[index].IsUptrendFlash0 = false;
						ObjTouchlineDataCollection[index].IsFGBuyQTY = false;
						ObjTouchlineDataCollection[index].ForegroundColorBuyQuantity = CW2.XA44();
					}
					else if (buyQualtity10 == ObjTouchlineDataCollection[index].BuyQualtity10)
					{
						ObjTouchlineDataCollection[index].IsFGBuyQTY = false;
						ObjTouchlineDataCollection[index].ForegroundColorBuyQuantity = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsUptrendFlash0 = ObjTouchlineDataCollection[index].IsUptrendFlash0;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsUptrendFlash0 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundColorBuyQuantity = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsUptrendFlash0 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsUptrendFlash0 = null;
					}
				}
				// A bid rate that was empty before gives a null snapshot, so the first rate after
				// a gap shows no direction. After that, a rise or fall sets the flag and colour as
				// for quantities.
				if (ObjTouchlineDataCollection[index].BuyRate10 != CW2.XA1D())
				{
					if (bestBuyRate.HasValue)
					{
						double currentBuyRate = Convert.ToDouble(ObjTouchlineDataCollection[index].BuyRate10);
						if (bestBuyRate.GetValueOrDefault() < currentBuyRate)
						{
							ObjTouchlineDataCollection[index].IsPrevBuyRate10 = true;
							ObjTouchlineDataCollection[index].ForegroundBuyRate = CW2.XA39();
						}
						else if (bestBuyRate.GetValueOrDefault() > currentBuyRate)
						{
							ObjTouchlineDataCollection[index].IsPrevBuyRate10 = false;
							ObjTouchlineDataCollection[index].ForegroundBuyRate = CW2.XA44();
						}
						else if (bestBuyRate.GetValueOrDefault() == currentBuyRate)
						{
							ObjTouchlineDataCollection[index].ForegroundBuyRate = CW2.XA44();
							if (IsMktColumnSort)
							{
								ObjTouchlineDataCollection[index].IsPrevBuyRate10 = ObjTouchlineDataCollection[index].IsPrevBuyRate10;
							}
							else
							{
								ObjTouchlineDataCollection[index].IsPrevBuyRate10 = null;
							}
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundBuyRate = CW2.XA44();
						ObjTouchlineDataCollection[index].IsPrevBuyRate10 = null;
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundBuyRate = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevBuyRate10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevBuyRate10 = null;
					}
				}
				double? previousValue;
				// The ask quantity flash uses the same rules as the bid quantity, comparing
				// against the snapshot taken before the update.
				if (ObjTouchlineDataCollection[index].SellQuantity10 != 0.0 && sellQuantity != 0.0)
				{
					if (sellQuantity < ObjTouchlineDataCollection[index].SellQuantity10)
					{
						ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = true;
						ObjTouchlineDataCollection[index].ForegroundSellQ = CW2.XA39();
					}
					else if (sellQuantity > ObjTouchlineDataCollection[index].SellQuantity10)
					{
						ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = false;
						ObjTouchlineDataCollection[index].ForegroundSellQ = CW2.XA44();
					}
					else if (sellQuantity == ObjTouchlineDataCollection[index].SellQuantity10)
					{
						ObjTouchlineDataCollection[index].ForegroundSellQ = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = ObjTouchlineDataCollection[index].IsPrevSellQuantity10;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundSellQ = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevSellQuantity10 = null;
					}
				}
				// The ask rate flash follows the bid rate pattern, with a null previous rate
				// giving a neutral result.
				if (ObjTouchlineDataCollection[index].SellRate10 != CW2.XA1D())
				{
					if (bestSellRate.HasValue)
					{
						double currentSellRate = Convert.ToDouble(ObjTouchlineDataCollection[index].SellRate10);
						if (bestSellRate.GetValueOrDefault() < currentSellRate)
						{
							ObjTouchlineDataCollection[index].IsPrevSellRate10 = true;
							ObjTouchlineDataCollection[index].ForegroundSellR = CW2.XA39();
						}
						else if (bestSellRate.GetValueOrDefault() > currentSellRate)
						{
							ObjTouchlineDataCollection[index].IsPrevSellRate10 = false;
							ObjTouchlineDataCollection[index].ForegroundSellR = CW2.XA44();
						}
						else if (bestSellRate.GetValueOrDefault() == currentSellRate)
						{
							ObjTouchlineDataCollection[index].ForegroundSellR = CW2.XA44();
							if (IsMktColumnSort)
							{
								ObjTouchlineDataCollection[index].IsPrevSellRate10 = ObjTouchlineDataCollection[index].IsPrevSellRate10;
							}
							else
							{
								ObjTouchlineDataCollection[index].IsPrevSellRate10 = null;
							}
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundSellR = CW2.XA44();
						ObjTouchlineDataCollection[index].IsPrevSellRate10 = null;
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundSellR = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevSellRate10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevSellRate10 = null;
					}
				}
				// The total traded quantity is replaced only when the volume is positive. Its flag
				// is true on a rise and false when unchanged, and it is left as it was on a fall.
				// That includes an update that kept the old cell.
				double? previousTotalTradedQty = new double?(0.0);
				if (ObjTouchlineDataCollection[index].TTQL0 != CW2.XA1D())
				{
					previousTotalTradedQty = new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].TTQL0));
				}
				if (scripDetails.TrdVolume > 0.0)
				{
					ObjTouchlineDataCollection[index].TTQL0 = scripDetails.TrdVolume.ToString();
				}
				if (ObjTouchlineDataCollection[index].TTQL0 != CW2.XA1D() && Convert.ToDouble(ObjTouchlineDataCollection[index].TTQL0) > previousTotalTradedQty)
				{
					ObjTouchlineDataCollection[index].IsPreviousTotalTradeQty0 = true;
				}
				else if (ObjTouchlineDataCollection[index].TTQL0 != CW2.XA1D() && Convert.ToDouble(ObjTouchlineDataCollection[index].TTQL0) == previousTotalTradedQty)
				{
					ObjTouchlineDataCollection[index].IsPreviousTotalTradeQty0 = false;
				}
				// The last traded quantity is overwritten here. The comparison uses previousLtq, which
				// was captured at the start of the call.
				touchlineRows[index].LTQ10 = scripDetails.lastTradeQtyL.ToString();
				if (ObjTouchlineDataCollection[index].LTQ10 != CW2.XA1D())
				{
					// With a previous LTQ, a rise sets true and CW2.XA39(), a fall sets false, and
					// equal values give null. With no previous LTQ, a sort keeps the old flag.
					if (previousLtq.HasValue)
					{
						double ltqForRise = Convert.ToDouble(ObjTouchlineDataCollection[index].LTQ10);
						previousValue = previousLtq;
						double? previousLtqForRise = previousValue;
						if (ltqForRise > previousLtqForRise.GetValueOrDefault() && previousLtqForRise.HasValue)
						{
							ObjTouchlineDataCollection[index].ForegroundLTQ = CW2.XA39();
							ObjTouchlineDataCollection[index].IsPrevLTQ10 = true;
						}
						else
						{
							double ltqForFall = Convert.ToDouble(ObjTouchlineDataCollection[index].LTQ10);
							previousValue = previousLtq;
							double? previousLtqForFall = previousValue;
							if (ltqForFall < previousLtqForFall.GetValueOrDefault() && previousLtqForFall.HasValue)
							{
								ObjTouchlineDataCollection[index].IsPrevLTQ10 = false;
								ObjTouchlineDataCollection[index].ForegroundLTQ = CW2.XA44();
							}
							else
							{
								ObjTouchlineDataCollection[index].ForegroundLTQ = CW2.XA44();
								ObjTouchlineDataCollection[index].IsPrevLTQ10 = null;
							}
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundLTQ = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevLTQ10 = ObjTouchlineDataCollection[index].IsPrevLTQ10;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevLTQ10 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundLTQ = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevLTQ10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevLTQ10 = null;
					}
				}
				// A total bid quantity of zero clears its flag. Otherwise the change against the
				// captured total decides rise, fall or neutral.
				if (ObjTouchlineDataCollection[index].TotBuyQtyL0 != 0.0)
				{
					if (previousTotalBuyQty.HasValue)
					{
						double currentTotalBuyQty = ObjTouchlineDataCollection[index].TotBuyQtyL0;
						if (currentTotalBuyQty > previousTotalBuyQty.GetValueOrDefault())
						{
							ObjTouchlineDataCollection[index].ForegroundTotBuyQtyL1 = CW2.XA39();
							ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = true;
						}
						else if (currentTotalBuyQty < previousTotalBuyQty.GetValueOrDefault())
						{
							ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = false;
							ObjTouchlineDataCollection[index].ForegroundTotBuyQtyL1 = CW2.XA44();
						}
						else
						{
							ObjTouchlineDataCollection[index].ForegroundTotBuyQtyL1 = CW2.XA44();
							ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = null;
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundTotBuyQtyL1 = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundTotBuyQtyL1 = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevTotBuyQtyL10 = null;
					}
				}
				// The total ask quantity follows the same rise, fall and neutral rules as the
				// total bid.
				if (ObjTouchlineDataCollection[index].TotSellQtyL0 != 0.0)
				{
					if (previousTotalSellQty.HasValue)
					{
						double currentTotalSellQty = ObjTouchlineDataCollection[index].TotSellQtyL0;
						if (currentTotalSellQty > previousTotalSellQty.GetValueOrDefault())
						{
							ObjTouchlineDataCollection[index].ForegroundTotSellQtyL1 = CW2.XA39();
							ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = true;
						}
						else if (currentTotalSellQty < previousTotalSellQty.GetValueOrDefault())
						{
							ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = false;
							ObjTouchlineDataCollection[index].ForegroundTotSellQtyL1 = CW2.XA44();
						}
						else
						{
							ObjTouchlineDataCollection[index].ForegroundTotSellQtyL1 = CW2.XA44();
							ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = null;
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundTotSellQtyL1 = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundTotSellQtyL1 = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevTotSellQtyL10 = null;
					}
				}
				// The previous average price defaults to 0 when the cell is CW2.XA1D(). A new
				// average of zero resets the flag and colour instead of reading as a fall.
				double? previousAverageTradePrice = new double?(0.0);
				if (ObjTouchlineDataCollection[index].AvgTrdPr0 != CW2.XA1D())
				{
					previousAverageTradePrice = new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].AvgTrdPr0));
				}
				ObjTouchlineDataCollection[index].AvgTrdPr0 = scripDetails.wtAvgRateL.ToString(CW2.XA49());
				if (ObjTouchlineDataCollection[index].AvgTrdPr0 != CW2.XA1D() && Convert.ToDouble(ObjTouchlineDataCollection[index].AvgTrdPr0) != 0.0)
				{
					if (previousAverageTradePrice.HasValue)
					{
						double averageTradePriceForRise = Convert.ToDouble(ObjTouchlineDataCollection[index].AvgTrdPr0);
						previousValue = previousAverageTradePrice;
						double? previousAverageTradePriceForRise = previousValue;
						if (averageTradePriceForRise > previousAverageTradePriceForRise.GetValueOrDefault() && previousAverageTradePriceForRise.HasValue)
						{
							ObjTouchlineDataCollection[index].ForegroundAvgTrdPr = CW2.XA39();
							ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = true;
						}
						else
						{
							double averageTradePriceForFall = Convert.ToDouble(ObjTouchlineDataCollection[index].AvgTrdPr0);
							previousValue = previousAverageTradePrice;
							double? previousAverageTradePriceForFall = previousValue;
							if (averageTradePriceForFall < previousAverageTradePriceForFall.GetValueOrDefault() && previousAverageTradePriceForFall.HasValue)
							{
								ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = false;
								ObjTouchlineDataCollection[index].ForegroundAvgTrdPr = CW2.XA44();
							}
							else
							{
								ObjTouchlineDataCollection[index].ForegroundAvgTrdPr = CW2.XA44();
								ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = null;
							}
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundAvgTrdPr = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundAvgTrdPr = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevAvgTrdPrL10 = null;
					}
				}
				// The LTP flash compares with the LTP captured at the start. An LTP that was empty
				// before has no direction.
				if (ObjTouchlineDataCollection[index].LTP0 != CW2.XA1D())
				{
					if (previousLtp.HasValue)
					{
						double ltpForRise = Convert.ToDouble(ObjTouchlineDataCollection[index].LTP0);
						previousValue = previousLtp;
						double? previousLtpForRise = previousValue;
						if (ltpForRise > previousLtpForRise.GetValueOrDefault() && previousLtpForRise.HasValue)
						{
							ObjTouchlineDataCollection[index].ForegroundLTP = CW2.XA39();
							ObjTouchlineDataCollection[index].IsPrevLTP0 = true;
						}
						else
						{
							double ltpForFall = Convert.ToDouble(ObjTouchlineDataCollection[index].LTP0);
							previousValue = previousLtp;
							double? previousLtpForFall = previousValue;
							if (ltpForFall < previousLtpForFall.GetValueOrDefault() && previousLtpForFall.HasValue)
							{
								ObjTouchlineDataCollection[index].IsPrevLTP0 = false;
								ObjTouchlineDataCollection[index].ForegroundLTP = CW2.XA44();
							}
							else
							{
								ObjTouchlineDataCollection[index].ForegroundLTP = CW2.XA44();
								ObjTouchlineDataCollection[index].IsPrevLTP0 = null;
							}
						}
					}
					else
					{
						ObjTouchlineDataCollection[index].ForegroundLTP = CW2.XA44();
						if (IsMktColumnSort)
						{
							ObjTouchlineDataCollection[index].IsPrevLTP0 = ObjTouchlineDataCollection[index].IsPrevLTP0;
						}
						else
						{
							ObjTouchlineDataCollection[index].IsPrevLTP0 = null;
						}
					}
				}
				else
				{
					ObjTouchlineDataCollection[index].ForegroundLTP = CW2.XA44();
					if (index % 2 == 0)
					{
						ObjTouchlineDataCollection[index].IsPrevLTP0 = null;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevLTP0 = null;
					}
				}
				// When the DP master has this scrip, the 52-week high, low and their dates are
				// written into scripDetails itself, not into the row. The dates are re-parsed from
				// CW2.XA4F() to CW2.XA5B() with the invariant culture. A date that doesn't match
				// makes ParseExact throw, and the catch skips the rest of the update.
				if (SharedMemories.MasterSharedMemory.objDicDP != null && SharedMemories.MasterSharedMemory.objDicDP.Where((KeyValuePair<int, DP> i) => i.Key == scripCode).Select((KeyValuePair<int, DP> i) => i.Value).FirstOrDefault() != null)
				{
					scripDetails.FiftyTwoHigh = ((CommonFunctions.FormatPrice(SharedMemories.MasterSharedMemory.objDicDP[scripCode].WeeksHighprice, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(SharedMemories.MasterSharedMemory.objDicDP[scripCode].WeeksHighprice, DecimalPnt) : CW2.XA1D());
					scripDetails.FiftyTwoLow = ((CommonFunctions.FormatPrice(SharedMemories.MasterSharedMemory.objDicDP[scripCode].WeeksLowprice, DecimalPnt) != CW2.XA1B()) ? CommonFunctions.FormatPrice(SharedMemories.MasterSharedMemory.objDicDP[scripCode].WeeksLowprice, DecimalPnt) : CW2.XA1D());
					if (!string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objDicDP[scripCode].Dateof52weeksHighprice))
					{
						scripDetails.FiftyTwoHighDate = DateTime.ParseExact(SharedMemories.MasterSharedMemory.objDicDP[scripCode].Dateof52weeksHighprice, CW2.XA4F(), CultureInfo.InvariantCulture).ToString(CW2.XA5B());
					}
					if (!string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objDicDP[scripCode].Dateof52weeksLowprice))
					{
						scripDetails.FiftyTwoLowDate = DateTime.ParseExact(SharedMemories.MasterSharedMemory.objDicDP[scripCode].Dateof52weeksLowprice, CW2.XA4F(), CultureInfo.InvariantCulture).ToString(CW2.XA5B());
					}
				}
				// Lifetime high and low are formatted only for 2 or 4 decimals. Zero values, or
				// any other decimal count, leave the cells as they were.
				if (scripDetails.lifetimeHigh != 0.0)
				{
					if (DecimalPnt == 2)
					{
						ObjTouchlineDataCollection[index].LifetimeHigh0 = string.Format(CW2.XA51(), Convert.ToDecimal(scripDetails.lifetimeHigh));
					}
					else if (DecimalPnt == 4)
					{
						ObjTouchlineDataCollection[index].LifetimeHigh0 = string.Format(CW2.XA36(), Convert.ToDecimal(scripDetails.lifetimeHigh));
					}
				}
				if (scripDetails.lifetimeLow != 0.0)
				{
					if (DecimalPnt == 2)
					{
						ObjTouchlineDataCollection[index].LifetimeLow0 = string.Format(CW2.XA51(), Convert.ToDecimal(scripDetails.lifetimeLow));
					}
					else if (DecimalPnt == 4)
					{
						ObjTouchlineDataCollection[index].LifetimeLow0 = string.Format(CW2.XA36(), Convert.ToDecimal(scripDetails.lifetimeLow));
					}
				}
				// For commodity scrips, missing tender dates set CW2.XA3F() and return at once.
				// That skips every later field and the counter increment.
				if (SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO != null && SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.ContainsKey(scripCode))
				{
					string tenderStartDate = string.Empty;
					string tenderEndDate = string.Empty;
					if (string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderStart) || string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderEnd))
					{
						ObjTouchlineDataCollection[index].TenderPeriod0 = CW2.XA3F();
						return;
					}
					if (string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderStart) && string.IsNullOrEmpty(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderEnd))
					{
						ObjTouchlineDataCollection[index].TenderPeriod0 = CW2.XA24();
						return;
					}
					// The session date and both tender dates are normalised to CW2.XA5B() text,
					// using Convert.ToDateTime with the current culture, before they are compared.
					tenderStartDate = Convert.ToDateTime(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderStart).ToString(CW2.XA5B());
					string sessionDate = Convert.ToDateTime(SessionClock.GETInstance.TodaysDateTime).ToString(CW2.XA5B());
					tenderEndDate = Convert.ToDateTime(SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scripCode].TenderEnd).ToString(CW2.XA5B());
					int startComparison = CommonFunctions.CompareDate(sessionDate, tenderStartDate);
					int endComparison = CommonFunctions.CompareDate(tenderEndDate, sessionDate);
					int startPassed = 0;
					int endPassed = 0;
					// CompareDate results 0, 1, 2 and 5 count as reached. The period shows
					// CW2.XA5C() only when the session has reached the start and the end hasn't
					// passed the session. Otherwise it shows CW2.XA52().
					if (startComparison == 0 || startComparison == 1 || startComparison == 2 || startComparison == 5)
					{
						startPassed = 1;
					}
					if (endComparison == 0 || endComparison == 1 || endComparison == 2 || endComparison == 5)
					{
						endPassed = 1;
					}
					if (startPassed == 1 && endPassed == 1)
					{
						ObjTouchlineDataCollection[index].TenderPeriod0 = CW2.XA5C();
					}
					else
					{
						ObjTouchlineDataCollection[index].TenderPeriod0 = CW2.XA52();
					}
				}
				// The price factor and implied volatility are overwritten only when the feed
				// carries real values, so gaps don't blank the cells.
				if (scripDetails.pqfactor != CW2.XA1D())
				{
					ObjTouchlineDataCollection[index].PFactorL0 = scripDetails.pqfactor;
				}
				if (scripDetails.VolAsk > 0.0)
				{
					ObjTouchlineDataCollection[index].VolAsk0 = scripDetails.VolAsk.ToString();
				}
				// For exchange CW2.XA35() and segment CW2.XA31(), the borrow and lend fields carry
				// the LPP upper and lower range and the volatility. Each gets a rise or fall flag
				// against the value parsed before it was rewritten, and a failed parse counts as
				// 0.
				if (scripDetails.Exchange == CW2.XA35() && scripDetails.Segment_Market == CW2.XA31())
				{
					double previousUpperRange = 0.0;
					double currentUpperRange = 0.0;
					if (ObjTouchlineDataCollection[index].UpperLPPRange0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].UpperLPPRange0, out previousUpperRange);
					}
					if (scripDetails.borrowRate >= 0.0)
					{
						ObjTouchlineDataCollection[index].UpperLPPRange0 = scripDetails.borrowRate.ToString(CW2.XA49());
					}
					if (ObjTouchlineDataCollection[index].UpperLPPRange0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].UpperLPPRange0, out currentUpperRange);
					}
					if (currentUpperRange > previousUpperRange)
					{
						ObjTouchlineDataCollection[index].IsURUp0 = true;
					}
					else if (currentUpperRange < previousUpperRange)
					{
						ObjTouchlineDataCollection[index].IsURUp0 = false;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsURUp0 = null;
					}
					double previousLowerRange = 0.0;
					double currentLowerRange = 0.0;
					if (ObjTouchlineDataCollection[index].LowerLPPRange0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].LowerLPPRange0, out previousLowerRange);
					}
					if (scripDetails.borrowAmt >= 0.0)
					{
						ObjTouchlineDataCollection[index].LowerLPPRange0 = scripDetails.borrowAmt.ToString(CW2.XA49());
					}
					if (ObjTouchlineDataCollection[index].LowerLPPRange0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].LowerLPPRange0, out currentLowerRange);
					}
					if (currentLowerRange > previousLowerRange)
					{
						ObjTouchlineDataCollection[index].IsLRUp0 = true;
					}
					else if (currentLowerRange < previousLowerRange)
					{
						ObjTouchlineDataCollection[index].IsLRUp0 = false;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsLRUp0 = null;
					}
					// The volatility is parsed before and after the lend amount may overwrite it.
					// A non-positive lend amount leaves the cell, and the flag resolves to null.
					double previousVolAsk = 0.0;
					double currentVolAsk = 0.0;
					if (ObjTouchlineDataCollection[index].VolAsk0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].VolAsk0, out previousVolAsk);
					}
					if (scripDetails.lendAmt > 0.0)
					{
						ObjTouchlineDataCollection[index].VolAsk0 = scripDetails.lendAmt.ToString();
					}
					if (ObjTouchlineDataCollection[index].VolAsk0 != CW2.XA1D())
					{
						double.TryParse(ObjTouchlineDataCollection[index].VolAsk0, out currentVolAsk);
					}
					if (previousVolAsk < currentVolAsk)
					{
						ObjTouchlineDataCollection[index].IsImpVolUp0 = true;
					}
					else if (previousVolAsk > currentVolAsk)
					{
						ObjTouchlineDataCollection[index].IsImpVolUp0 = false;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsImpVolUp0 = null;
					}
				}
				else
				{
					// Other rows show borrow and lend values only when Convert.ToInt32 gives more
					// than 0. That rounds to the nearest even number, so 0.4 and 0.5 hide the
					// value while 0.6 shows it.
					if (Convert.ToInt32(scripDetails.borrowAmt) > 0)
					{
						ObjTouchlineDataCollection[index].BorrowAmntInLacs0 = scripDetails.borrowAmt.ToString();
					}
					if (Convert.ToInt32(scripDetails.borrowRate) > 0)
					{
						ObjTouchlineDataCollection[index].BorrowRate0 = scripDetails.borrowRate.ToString();
					}
					if (Convert.ToInt32(scripDetails.lendAmt) > 0)
					{
						ObjTouchlineDataCollection[index].LendAmntInLacs0 = scripDetails.lendAmt.ToString();
					}
				}
				// The lend rate is written on every path and uses the same rounding threshold.
				if (Convert.ToInt32(scripDetails.lendRate) > 0)
				{
					ObjTouchlineDataCollection[index].LendRate0 = scripDetails.lendRate.ToString();
				}
				int slbYield;
				// The yield is shown only when it parses as a positive integer. Text such as 2.5
				// fails int.TryParse and leaves the cell as it was.
				if (!string.IsNullOrEmpty(scripDetails.slbYeild) && int.TryParse(scripDetails.slbYeild, out slbYield) && slbYield > 0)
				{
					ObjTouchlineDataCollection[index].SLBYIELD0 = scripDetails.slbYeild.ToString();
				}
				// The spread uses the bid and ask just written to the row (bestBuyRate, bestSellRate are reloaded
				// here). Both must be present and non-zero. For example,
				// 101.50 minus 101.25 gives 0.25. The previous spread is parsed before the cell is
				// rewritten, so the up or down flag compares old against new.
				bestBuyRate = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].BuyRate10)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].BuyRate10)) : null;
				bestSellRate = (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].SellRate10)) ? new double?(Convert.ToDouble(ObjTouchlineDataCollection[index].SellRate10)) : null;
				if (bestBuyRate.HasValue && bestSellRate.HasValue && bestBuyRate.GetValueOrDefault() != 0.0 && bestSellRate.GetValueOrDefault() != 0.0)
				{
					double previousSpread = 0.0;
					if (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].Spread0))
					{
						double.TryParse(ObjTouchlineDataCollection[index].Spread0, out previousSpread);
					}
					// The spread is nullable subtraction on the two captured rates. Both are known
					// to be present here, so it always has a value.
					double? spread = bestSellRate - bestBuyRate;
					ObjTouchlineDataCollection[index].Spread0 = spread.HasValue ? spread.GetValueOrDefault().ToString(CW2.XA49()) : null;
					double currentSpread = 0.0;
					if (!string.IsNullOrEmpty(ObjTouchlineDataCollection[index].Spread0))
					{
						double.TryParse(ObjTouchlineDataCollection[index].Spread0, out currentSpread);
					}
					// A previous spread of 0, empty or unparsable, makes any positive spread read
					// as a rise.
					if (previousSpread < currentSpread)
					{
						ObjTouchlineDataCollection[index].IsPrevSpread0 = true;
					}
					else if (previousSpread > currentSpread)
					{
						ObjTouchlineDataCollection[index].IsPrevSpread0 = false;
					}
					else
					{
						ObjTouchlineDataCollection[index].IsPrevSpread0 = null;
					}
				}
			}
			catch (Exception ex)
			{
				// Logs with the record's token. Fields written before the failure stay updated, so
				// a row can show a mix of old and new values.
				CommonFrontEnd.Common.ExceptionUtility.LogError(ex, scripDetails.ScriptCode_ZalvitroToken_NseToken, CW2.XA1D());
			}
			// Runs after normal completion and after a caught exception, but not after any of the
			// early returns in the try.
			counter++;
		}
	}
}
