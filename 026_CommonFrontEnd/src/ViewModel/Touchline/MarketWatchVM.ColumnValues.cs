/*
 * Reads one cell of the market-watch grid as a double, given a column name and a row index into
 * ObjTouchlineDataCollection. The method matches the column name against ConstantFile constants
 * and picks the one field of that row's item that backs the column, in most cases in three
 * variants suffixed L0, L1 and L2 or 0, 1 and 2. Each field is tested before converting: some
 * against ConstantFile.quoteDBNull, some against zero. The change and change-percentage text has
 * its edge characters cut off first. An unknown column, a field equal to its test value, or any
 * exception all give 0, and exceptions are also written to the log.
 */
using System;
using System.Windows;
using System.ComponentModel;
using Infrastructure;
namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Returns the numeric value of column columnName for row i, or 0 whenever no value can be
        /// produced. Because 0 is also the result for a field that really holds zero, a caller
        /// cannot tell a missing value from a zero value by the return alone. The row is read again
        /// through ObjTouchlineDataCollection[i] in every branch, with no cached copy, so each call
        /// sees the item as it is at that moment.
        /// </summary>
        private double ObjectValue(string columnName, int i)
        {
            try
            {
                // C# requires each case label to be a compile-time constant, so the ConstantFile
                // members used here are const strings. Two labels with the same value would not
                // compile, so each column name maps to exactly one branch.
                switch (columnName)
                {
                    // The three top-depth bid-rate columns numbered 3, 4 and 5 read BuyRate10,
                    // BuyRate11 and BuyRate12 in that order. A new depth level must keep this
                    // pairing or it will show another level's price.
                    case ConstantFile.MKWTTopDepthBidRate3:
                        if (ObjTouchlineDataCollection[i].BuyRate10 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyRate10);
                        // Breaking out of the switch here, and not returning, sends control to the
                        // final return 0 after the try block. That is how a placeholder field
                        // becomes 0.
                        break;
                    case ConstantFile.MKWTTopDepthBidRate4:
                        if (ObjTouchlineDataCollection[i].BuyRate11 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyRate11);
                        break;
                    case ConstantFile.MKWTTopDepthBidRate5:
                        if (ObjTouchlineDataCollection[i].BuyRate12 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyRate12);
                        break;
                    // Offer-rate columns 3, 4 and 5 map to SellRate10, SellRate11 and SellRate12,
                    // mirroring the bid-rate pairing above.
                    case ConstantFile.MKWTTopDepthOfferRate3:
                        if (ObjTouchlineDataCollection[i].SellRate10 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellRate10);
                        break;
                    case ConstantFile.MKWTTopDepthOfferRate4:
                        if (ObjTouchlineDataCollection[i].SellRate11 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellRate11);
                        break;
                    case ConstantFile.MKWTTopDepthOfferRate5:
                        if (ObjTouchlineDataCollection[i].SellRate12 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellRate12);
                        break;
                    // LTP0, LTP1 and LTP2 back the three last-traded-price columns and use the
                    // same placeholder test.
                    case ConstantFile.MKWTLtpValueL0:
                        if (ObjTouchlineDataCollection[i].LTP0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTP0);
                        break;
                    case ConstantFile.MKWTLtpValueL1:
                        if (ObjTouchlineDataCollection[i].LTP1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTP1);
                        break;
                    case ConstantFile.MKWTLtpValueL2:
                        if (ObjTouchlineDataCollection[i].LTP2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTP2);
                        break;
                    // The traded-quantity fields are compared with the literal 0, so their type is
                    // numeric and not the placeholder's type. A zero here breaks to the final
                    // return 0, which gives the same result as converting it.
                    case ConstantFile.MKWTQtyValuetradedL0:
                        if (ObjTouchlineDataCollection[i].CtVolume0 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CtVolume0);
                        break;
                    case ConstantFile.MKWTQtyValuetradedL1:
                        if (ObjTouchlineDataCollection[i].CtVolume1 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CtVolume1);
                        break;
                    case ConstantFile.MKWTQtyValuetradedL2:
                        if (ObjTouchlineDataCollection[i].CtVolume2 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CtVolume2);
                        break;
                    case ConstantFile.MKWTChangeIndicatorL0:
                        if (ObjTouchlineDataCollection[i].ChangeInd0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeInd0);
                        break;
                    case ConstantFile.MKWTChangeIndicatorL1:
                        if (ObjTouchlineDataCollection[i].ChangeInd1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeInd1);
                        break;
                    case ConstantFile.MKWTChangeIndicatorL2:
                        if (ObjTouchlineDataCollection[i].ChangeInd2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeInd2);
                        break;
                    case ConstantFile.MKWTChangeL0:
                        if (ObjTouchlineDataCollection[i].ChangeL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeL0.Substring(1, ObjTouchlineDataCollection[i].ChangeL0.Length - 1));
                        break;
                    case ConstantFile.MKWTChangeL1:
                        if (ObjTouchlineDataCollection[i].ChangeL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeL1.Substring(1, ObjTouchlineDataCollection[i].ChangeL1.Length - 1));
                        break;
                    case ConstantFile.MKWTChangeL2:
                        if (ObjTouchlineDataCollection[i].ChangeL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangeL2.Substring(1, ObjTouchlineDataCollection[i].ChangeL2.Length - 1));
                        break;
                    // The percentage fields lose both their first and their last character before
                    // parsing. That is one more character than the plain change columns just
                    // above, so these two groups cannot share the same trimming.
                    case ConstantFile.MKWTChangePctL0:
                        // Substring(1, Length - 2) starts after the first character and stops
                        // before the last. For example "+3.40%" has length 6, so Substring(1, 4)
                        // gives "3.40" and the result is 3.4. Any string shorter than two
                        // characters makes the length negative, Substring throws, and the catch
                        // returns 0.
                        if (ObjTouchlineDataCollection[i].ChangePercentage0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangePercentage0.Substring(1, ObjTouchlineDataCollection[i].ChangePercentage0.Length - 2));
                        break;
                    case ConstantFile.MKWTChangePctL1:
                        if (ObjTouchlineDataCollection[i].ChangePercentage1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangePercentage1.Substring(1, ObjTouchlineDataCollection[i].ChangePercentage1.Length - 2));
                        break;
                    case ConstantFile.MKWTChangePctL2:
                        if (ObjTouchlineDataCollection[i].ChangePercentage2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ChangePercentage2.Substring(1, ObjTouchlineDataCollection[i].ChangePercentage2.Length - 2));
                        break;
                    // LTQ10, LTQ11 and LTQ12 back the last-trade-quantity columns. Unlike the
                    // traded-quantity and bid and offer quantity fields, they are checked against
                    // the placeholder and not against zero.
                    case ConstantFile.MKWTLastTradeQuantityL0:
                        if (ObjTouchlineDataCollection[i].LTQ10 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTQ10);
                        break;
                    case ConstantFile.MKWTLastTradeQuantityL1:
                        if (ObjTouchlineDataCollection[i].LTQ11 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTQ11);
                        break;
                    case ConstantFile.MKWTLastTradeQuantityL2:
                        if (ObjTouchlineDataCollection[i].LTQ12 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LTQ12);
                        break;
                    // The last-trade-time fields are converted as they are, with no date or time
                    // parsing here. The double returned is just the numeric form of whatever the
                    // field holds, and text in a time format would fail to parse and give 0.
                    case ConstantFile.MKWTLastTradeTimeL0:
                        if (ObjTouchlineDataCollection[i].LastTradeTime0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LastTradeTime0);
                        break;
                    case ConstantFile.MKWTLastTradeTimeL1:
                        if (ObjTouchlineDataCollection[i].LastTradeTime1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LastTradeTime1);
                        break;
                    case ConstantFile.MKWTLastTradeTimeL2:
                        if (ObjTouchlineDataCollection[i].LastTradeTime2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LastTradeTime2);
                        break;
                    // AvgTrdPr0, AvgTrdPr1 and AvgTrdPr2 serve the weighted-mean columns with the
                    // usual placeholder test.
                    case ConstantFile.MKWTWtMeanValueL0:
                        if (ObjTouchlineDataCollection[i].AvgTrdPr0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].AvgTrdPr0);
                        break;
                    case ConstantFile.MKWTWtMeanValueL1:
                        if (ObjTouchlineDataCollection[i].AvgTrdPr1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].AvgTrdPr1);
                        break;
                    case ConstantFile.MKWTWtMeanValueL2:
                        if (ObjTouchlineDataCollection[i].AvgTrdPr2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].AvgTrdPr2);
                        break;
                    // Bid quantities for depth levels 3, 4 and 5 read BuyQualtity10, BuyQualtity11
                    // and BuyQualtity12, following the same 3-to-10 pairing as the rates. The
                    // field names are used as they are spelled on the item.
                    case ConstantFile.MKWTTopDepthBidQuantity3:
                        if (ObjTouchlineDataCollection[i].BuyQualtity10 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyQualtity10);
                        break;
                    case ConstantFile.MKWTTopDepthBidQuantity4:
                        if (ObjTouchlineDataCollection[i].BuyQualtity11 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyQualtity11);
                        break;
                    case ConstantFile.MKWTTopDepthBidQuantity5:
                        if (ObjTouchlineDataCollection[i].BuyQualtity12 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].BuyQualtity12);
                        break;
                    // The total bid-quantity fields are numeric and zero-tested. An empty total
                    // and a real zero total both come out as 0.
                    case ConstantFile.MKWTTotalBidQuantityL0:
                        if (ObjTouchlineDataCollection[i].TotBuyQtyL0 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotBuyQtyL0);
                        break;
                    case ConstantFile.MKWTTotalBidQuantityL1:
                        if (ObjTouchlineDataCollection[i].TotBuyQtyL1 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotBuyQtyL1);
                        break;
                    case ConstantFile.MKWTTotalBidQuantityL2:
                        if (ObjTouchlineDataCollection[i].TotBuyQtyL2 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotBuyQtyL2);
                        break;
                    // Offer quantities for levels 3, 4 and 5 read SellQuantity10, SellQuantity11
                    // and SellQuantity12, zero-tested like the bid side.
                    case ConstantFile.MKWTTopDepthOfferQuantity3:
                        if (ObjTouchlineDataCollection[i].SellQuantity10 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellQuantity10);
                        break;
                    case ConstantFile.MKWTTopDepthOfferQuantity4:
                        if (ObjTouchlineDataCollection[i].SellQuantity11 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellQuantity11);
                        break;
                    case ConstantFile.MKWTTopDepthOfferQuantity5:
                        if (ObjTouchlineDataCollection[i].SellQuantity12 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].SellQuantity12);
                        break;
                    // TotSellQtyL0, TotSellQtyL1 and TotSellQtyL2 mirror the total bid quantities,
                    // including the zero test.
                    case ConstantFile.MKWTTotalOfferQuantityL0:
                        if (ObjTouchlineDataCollection[i].TotSellQtyL0 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotSellQtyL0);
                        break;
                    case ConstantFile.MKWTTotalOfferQuantityL1:
                        if (ObjTouchlineDataCollection[i].TotSellQtyL1 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotSellQtyL1);
                        break;
                    case ConstantFile.MKWTTotalOfferQuantityL2:
                        if (ObjTouchlineDataCollection[i].TotSellQtyL2 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotSellQtyL2);
                        break;
                    // Close-rate fields are compared with 0 while the open, high and low rates
                    // below use the placeholder. A column moved from one group to the other must
                    // take the test that matches its field's type, or the comparison will not
                    // compile.
                    case ConstantFile.MKWTCloseRateL0:
                        if (ObjTouchlineDataCollection[i].CloseRateL0 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CloseRateL0);
                        break;
                    case ConstantFile.MKWTCloseRateL1:
                        if (ObjTouchlineDataCollection[i].CloseRateL1 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CloseRateL1);
                        break;
                    case ConstantFile.MKWTCloseRateL2:
                        if (ObjTouchlineDataCollection[i].CloseRateL2 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].CloseRateL2);
                        break;
                    // The open-rate variants are checked against quoteDBNull before conversion. A
                    // placeholder open rate therefore shows as 0, not as an error.
                    case ConstantFile.MKWTOpenRateL0:
                        if (ObjTouchlineDataCollection[i].OpenRateL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OpenRateL0);
                        break;
                    case ConstantFile.MKWTOpenRateL1:
                        if (ObjTouchlineDataCollection[i].OpenRateL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OpenRateL1);
                        break;
                    case ConstantFile.MKWTOpenRateL2:
                        if (ObjTouchlineDataCollection[i].OpenRateL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OpenRateL2);
                        break;
                    // The high-rate columns follow the open-rate pattern, one field per variant.
                    case ConstantFile.MKWTHighRateL0:
                        if (ObjTouchlineDataCollection[i].HighRateL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].HighRateL0);
                        break;
                    case ConstantFile.MKWTHighRateL1:
                        if (ObjTouchlineDataCollection[i].HighRateL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].HighRateL1);
                        break;
                    case ConstantFile.MKWTHighRateL2:
                        if (ObjTouchlineDataCollection[i].HighRateL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].HighRateL2);
                        break;
                    // The low-rate columns follow the same placeholder-then-convert pattern as the
                    // high rates.
                    case ConstantFile.MKWTLowRateL0:
                        if (ObjTouchlineDataCollection[i].LowRateL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowRateL0);
                        break;
                    case ConstantFile.MKWTLowRateL1:
                        if (ObjTouchlineDataCollection[i].LowRateL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowRateL1);
                        break;
                    case ConstantFile.MKWTLowRateL2:
                        if (ObjTouchlineDataCollection[i].LowRateL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowRateL2);
                        break;
                    // LifetimeLow0, LifetimeLow1 and LifetimeLow2 are read for the lifetime-low
                    // columns.
                    case ConstantFile.MKWTLifetimeLowL0:
                        if (ObjTouchlineDataCollection[i].LifetimeLow0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeLow0);
                        break;
                    case ConstantFile.MKWTLifetimeLowL1:
                        if (ObjTouchlineDataCollection[i].LifetimeLow1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeLow1);
                        break;
                    case ConstantFile.MKWTLifetimeLowL2:
                        if (ObjTouchlineDataCollection[i].LifetimeLow2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeLow2);
                        break;
                    // The lifetime-high columns read LifetimeHigh0, LifetimeHigh1 and
                    // LifetimeHigh2 with the same test.
                    case ConstantFile.MKWTLifetimeHighL0:
                        if (ObjTouchlineDataCollection[i].LifetimeHigh0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeHigh0);
                        break;
                    case ConstantFile.MKWTLifetimeHighL1:
                        if (ObjTouchlineDataCollection[i].LifetimeHigh1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeHigh1);
                        break;
                    case ConstantFile.MKWTLifetimeHighL2:
                        if (ObjTouchlineDataCollection[i].LifetimeHigh2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LifetimeHigh2);
                        break;
                    // The total traded value is converted to double. Very large values keep their
                    // magnitude but may lose trailing digits beyond double precision.
                    case ConstantFile.MKWTTotalTradedValueL0:
                        if (ObjTouchlineDataCollection[i].TotTradedValL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotTradedValL0);
                        break;
                    case ConstantFile.MKWTTotalTradedValueL1:
                        if (ObjTouchlineDataCollection[i].TotTradedValL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotTradedValL1);
                        break;
                    case ConstantFile.MKWTTotalTradedValueL2:
                        if (ObjTouchlineDataCollection[i].TotTradedValL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].TotTradedValL2);
                        break;
                    // The trade-count fields are numeric and zero-tested, so a row with no trades
                    // yields 0 by breaking to the final return.
                    case ConstantFile.MKWTNumberOfTradesL0:
                        if (ObjTouchlineDataCollection[i].NoOfTrds0 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfTrds0);
                        break;
                    case ConstantFile.MKWTNumberOfTradesL1:
                        if (ObjTouchlineDataCollection[i].NoOfTrds1 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfTrds1);
                        break;
                    case ConstantFile.MKWTNumberOfTradesL2:
                        if (ObjTouchlineDataCollection[i].NoOfTrds2 != 0)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfTrds2);
                        break;
                    // The upper price-range columns read UpperCtLmt0, UpperCtLmt1 and UpperCtLmt2.
                    case ConstantFile.MKWTPriceRangeHighL0:
                        if (ObjTouchlineDataCollection[i].UpperCtLmt0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].UpperCtLmt0);
                        break;
                    case ConstantFile.MKWTPriceRangeHighL1:
                        if (ObjTouchlineDataCollection[i].UpperCtLmt1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].UpperCtLmt1);
                        break;
                    case ConstantFile.MKWTPriceRangeHighL2:
                        if (ObjTouchlineDataCollection[i].UpperCtLmt2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].UpperCtLmt2);
                        break;
                    // The lower price-range columns read LowerCtLmt0, LowerCtLmt1 and LowerCtLmt2,
                    // matching the upper range above.
                    case ConstantFile.MKWTPriceRangeLowL0:
                        if (ObjTouchlineDataCollection[i].LowerCtLmt0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowerCtLmt0);
                        break;
                    case ConstantFile.MKWTPriceRangeLowL1:
                        if (ObjTouchlineDataCollection[i].LowerCtLmt1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowerCtLmt1);
                        break;
                    case ConstantFile.MKWTPriceRangeLowL2:
                        if (ObjTouchlineDataCollection[i].LowerCtLmt2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].LowerCtLmt2);
                        break;
                    // The strike-price fields for each variant use the placeholder test.
                    case ConstantFile.MKWTStrikePriceL0:
                        if (ObjTouchlineDataCollection[i].StrikePriceL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].StrikePriceL0);
                        break;
                    case ConstantFile.MKWTStrikePriceL1:
                        if (ObjTouchlineDataCollection[i].StrikePriceL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].StrikePriceL1);
                        break;
                    case ConstantFile.MKWTStrikePriceL2:
                        if (ObjTouchlineDataCollection[i].StrikePriceL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].StrikePriceL2);
                        break;
                    // The market-lot fields are compared with quoteDBNull, not with zero, so they
                    // share the placeholder's type.
                    case ConstantFile.MKWTMarketLotL0:
                        if (ObjTouchlineDataCollection[i].MktLotL0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].MktLotL0);
                        break;
                    case ConstantFile.MKWTMarketLotL1:
                        if (ObjTouchlineDataCollection[i].MktLotL1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].MktLotL1);
                        break;
                    case ConstantFile.MKWTMarketLotL2:
                        if (ObjTouchlineDataCollection[i].MktLotL2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].MktLotL2);
                        break;
                    // The expiry columns read the ExpDateInt fields and return their numeric form.
                    // No calendar conversion happens in this method.
                    case ConstantFile.MKWTExpiryDateL0:
                        if (ObjTouchlineDataCollection[i].ExpDateInt0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ExpDateInt0);
                        break;
                    case ConstantFile.MKWTExpiryDateL1:
                        if (ObjTouchlineDataCollection[i].ExpDateInt1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ExpDateInt1);
                        break;
                    case ConstantFile.MKWTExpiryDateL2:
                        if (ObjTouchlineDataCollection[i].ExpDateInt2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].ExpDateInt2);
                        break;
                    // Open-interest columns read OIValue0, OIValue1 and OIValue2.
                    case ConstantFile.MKWTOpenInterestL0:
                        if (ObjTouchlineDataCollection[i].OIValue0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OIValue0);
                        break;
                    case ConstantFile.MKWTOpenInterestL1:
                        if (ObjTouchlineDataCollection[i].OIValue1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OIValue1);
                        break;
                    case ConstantFile.MKWTOpenInterestL2:
                        if (ObjTouchlineDataCollection[i].OIValue2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].OIValue2);
                        break;
                    // The interest-accrued columns are backed by the Coupon0, Coupon1 and Coupon2
                    // fields.
                    case ConstantFile.MKWTInterestAccruedL0:
                        if (ObjTouchlineDataCollection[i].Coupon0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].Coupon0);
                        break;
                    case ConstantFile.MKWTInterestAccruedL1:
                        if (ObjTouchlineDataCollection[i].Coupon1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].Coupon1);
                        break;
                    case ConstantFile.MKWTInterestAccruedL2:
                        if (ObjTouchlineDataCollection[i].Coupon2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].Coupon2);
                        break;
                    // The days-to-expiry columns read NoOfDays0, NoOfDays1 and NoOfDays2. This is
                    // the last mapped group before the default.
                    case ConstantFile.MKWTNoDaysExpiryL0:
                        if (ObjTouchlineDataCollection[i].NoOfDays0 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfDays0);
                        break;
                    case ConstantFile.MKWTNoDaysExpiryL1:
                        if (ObjTouchlineDataCollection[i].NoOfDays1 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfDays1);
                        break;
                    case ConstantFile.MKWTNoDaysExpiryL2:
                        if (ObjTouchlineDataCollection[i].NoOfDays2 != ConstantFile.quoteDBNull)
                            return Convert.ToDouble(ObjTouchlineDataCollection[i].NoOfDays2);
                        break;
                    // Any column name not listed above returns 0 at once without touching the row,
                    // so an unknown name never throws even if i is out of range.
                    default:
                        return 0;
                }
                
            }
            catch (Exception ex)
            {
                // The log line joins a constant prefix, the stack trace and the message. The
                // exception is then swallowed, and control falls through to the final return 0.
                Logger.WriteLog(GeneralConstants.MARKETWATCHVMAlphaNumericValue + ex.StackTrace + ex.Message);
            }
            // This single fallback is reached after a placeholder or zero field breaks out of the
            // switch, and after any caught exception.
            return 0;
        }
    }
}
