/*
 * Decodes one binary market-picture broadcast made of a header and a sequence of per-instrument
 * records, and hands each record whose instrument maps to a common code on to the controller.
 * MessageProcess walks the byte array with one running offset. Fixed-width fields advance it by
 * the formatter's type sizes, while compressed fields take it by ref so the formatter moves it.
 * For each record, GetCommonScriptCode looks up a caret-separated code string through the
 * controller's data collection. A non-empty result selects the full path that fills codes, open
 * interest and time, stores the record in objSubStructure and sends it; an empty or null result
 * decodes the same bytes only to keep the offset aligned, and Global.DecimalLocator is overwritten
 * by every mapped record.
 */
using System;
using DirectMessageController;
namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Handler for one broadcast layout; the header members it sets (MessageType, Hour, NoOfRecs
    /// and the others) and the objSubStructure field are not declared here, so they come from
    /// DirectMarketPictureBCastBase.
    /// </summary>
    class COMMDirectMarketPictureSpreadBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Parses pobjBytes from offset 0 through the last record. The order of reads is the wire
        /// layout, so inserting, removing or reordering any read shifts every later field. Any
        /// exception stops parsing and is logged; records already sent stay sent and the rest of
        /// the message is dropped.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Single cursor shared by every read below: fixed-width reads add
            // GetNativeDataTypeSize afterwards, compressed reads receive it by ref and advance it
            // themselves.
            int intCommonOffset = 0;
            try
            {
                // Header starts with three LONG values read back to back; each size call must name
                // the same type as the read before it or every later field lands on the wrong
                // bytes.
                this.MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField2 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                // A header field of UNSIGNEDSHORT width is skipped without being read; its size is
                // still added so Hour starts at the right byte.
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                // Header time of the message, later joined without padding into each published
                // record's Time string.
                this.Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Millisecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Reserved header shorts are read and kept only to stay in step with the layout.
                this.ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the record loop; zero or a negative value leaves the loop
                // unentered and nothing is sent.
                this.NoOfRecs = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // One variable reused across records; a fresh SubStructure is created per record,
                // so an object already passed to sendData is not changed by the next iteration.
                SubStructure objSubStructure = null;

                for (int i = 0; i < NoOfRecs; i++)
                {
                    objSubStructure = new SubStructure();
                    // InstrumentCode is read before anything else in the record because it is the
                    // lookup key that decides which of the two decoding paths handles the rest of
                    // the record.
                    objSubStructure.InstrumentCode = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                    intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                   
                    // Returns null when the controller instance or its data collection is missing,
                    // so an unmapped instrument and a missing controller both take the decode-only
                    // path.
                    string commonScripCode = this.GetCommonScriptCode(objSubStructure.InstrumentCode);
                    if (!string.IsNullOrEmpty(commonScripCode))
                    {
                        // The code string is split on '^' and used only when it has exactly five
                        // parts, and index 3 is never read. For "1234^1^2^0^2" this gives
                        // CommonCode 1234, Source 1, Market 2 and DecimalLocator 2. Any other part
                        // count leaves these fields at their defaults, yet the record is still
                        // decoded and sent.
                        string[] data = commonScripCode.Split('^');
                        if (data.Length == 5)
                        {
                            // Convert.ToInt32 throws FormatException on a non-numeric part, which
                            // ends parsing of the whole message through the catch, not just this
                            // record.
                            objSubStructure.CommonCode = Convert.ToInt32(data[0].ToString());
                            objSubStructure.Source = Convert.ToInt32(data[1].ToString());
                            objSubStructure.Market = Convert.ToInt32(data[2].ToString());
                            objSubStructure.DecimalLocator = Convert.ToInt32(data[4].ToString());
                            // Global.DecimalLocator is process-wide and ends up holding the value
                            // from the last mapped record parsed, so readers elsewhere see
                            // whichever record came most recently.
                            Global.DecimalLocator = objSubStructure.DecimalLocator;
                        }

                        // From here the fixed-width body follows in wire order; the decode-only
                        // path repeats the same sequence, so a layout change must be made in both
                        // places.
                        objSubStructure.NoofTrades = CommodityBinaryFormatter.GetNativeUnsignedLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                        // Volume and Value are LONGLONG while NoofTrades is UNSIGNEDLONG; the type
                        // string in each size call has to match the read above it.
                        objSubStructure.Volume = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.Value = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                        
                        objSubStructure.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // MarketType and SessionNo are SHORT fields sitting between the four
                        // single-char flags and the last-trade time chars.
                        objSubStructure.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructure.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // The last-trade time arrives as three single chars followed by a 3-char
                        // string; the size call with a count of 3 advances by whatever the
                        // formatter returns for a 3-CHAR field.
                        objSubStructure.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCommonOffset, (short)3);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", (short)3);

                        // This 2-char value is replaced a few reads below by the formatted
                        // timestamp, so a sent record never carries these raw bytes in
                        // ReservedField8.
                        objSubStructure.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCommonOffset, (short)2);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", (short)2);

                        objSubStructure.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // ReservedField10 is read at full LONGLONG width purely to keep the cursor
                        // aligned before NoOfPricePoints.
                        objSubStructure.ReservedField10 = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // NoOfPricePoints bounds both depth loops further down; it is read here
                        // but only used after all summary fields have been decoded.
                        objSubStructure.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructure.TimeStamp = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // TimeStamp is converted from nanoseconds and formatted to microsecond
                        // precision, for example "09:15:00.123456". Because of the as DateTime?
                        // followed by .Value, a result that is not a DateTime throws
                        // InvalidOperationException and ends parsing of the message.
                        objSubStructure.ReservedField8 = (Global.ConvertNanoSecondsToDateTime(objSubStructure.TimeStamp) as DateTime?).Value.ToString("HH:mm:ss.ffffff");

                        // CloseRate is a plain LONG read at full width, placed before LastTradeQty
                        // and LTP in the layout.
                        objSubStructure.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructure.LastTradeQty = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // LTP and LastTradeQty are read uncompressed because the compressed fields
                        // after them are decoded with these values as their bases.
                        objSubStructure.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                        // Compressed reads take the offset by ref, so the formatter advances it by
                        // however many bytes each value consumed; from this point on the cursor
                        // position cannot be computed ahead of time. Prices are decoded with LTP
                        // as the base value.
                        objSubStructure.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        // These three quantities use the LONGLONG decoder with LastTradeQty as the
                        // base, not LTP.
                        objSubStructure.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);

                        // Both ladders get fresh PricePoint objects in their first five slots
                        // before any level is read; the level loops index these slots directly, so
                        // they rely on NoOfPricePoints not exceeding five.
                        for (int iBuyPricePoints = 0; iBuyPricePoints < 5; iBuyPricePoints++)
                        {
                            objSubStructure.BuyPricePoints[iBuyPricePoints] = new PricePoint();
                            objSubStructure.SellPricePoints[iBuyPricePoints] = new PricePoint();
                        }

                        // Buy side: level 0 is decoded against LTP and LastTradeQty, and each
                        // later level against the same field of the level before it, so levels
                        // must be read strictly in order. If level 0's BestBidRate comes out as
                        // 5000, level 1's rate is decoded with 5000 as its base, not LTP.
                        for (int iBuyPricePoints = 0; iBuyPricePoints < objSubStructure.NoOfPricePoints; iBuyPricePoints++)
                        {


                            if (iBuyPricePoints == 0)
                            {
                                objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                                // A decoded rate of 32766 ends the buy ladder: the rate is cleared
                                // to 0 and no quantity fields for this level or any later level
                                // are read, so the sell ladder's bytes begin right after this
                                // rate.
                                if (objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate == 32766)
                                {
                                    objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = 0;
                                    break;
                                }
                                objSubStructure.BuyPricePoints[iBuyPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                // NoOfBid uses the unsigned decoder with a long base; at deeper
                                // levels the previous NoOfBid is cast to long to fit that
                                // parameter.
                                objSubStructure.BuyPricePoints[iBuyPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                // Filler2 goes through the int-based decoder, so the LastTradeQty
                                // base is narrowed to int for this call.
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, (int)objSubStructure.LastTradeQty);
                            }
                            else
                            {
                                objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].BestBidRate);
                                if (objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate == 32766)
                                {
                                    objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = 0;
                                    break;
                                }
                                objSubStructure.BuyPricePoints[iBuyPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].TotalBidQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, (long)objSubStructure.BuyPricePoints[iBuyPricePoints - 1].NoOfBid);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].Filler1);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].Filler2);
                            }
                        }
                        // offer Price Points.
                        for (int iSellPricePoints = 0; iSellPricePoints < objSubStructure.NoOfPricePoints; iSellPricePoints++)
                        {
                            // Sell side mirrors the buy side and stores into the same BestBidRate,
                            // TotalBidQty, NoOfBid and Filler fields of PricePoint; level 0 again
                            // starts from LTP and LastTradeQty, and later levels from the previous
                            // sell level.
                            if (iSellPricePoints == 0)
                            {
                                objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                                // The sell ladder stops on -32766, the negated buy value, clearing
                                // the rate to 0; a change to either stop value must also be made
                                // in the decode-only path so both paths consume the same bytes.
                                if (objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate == -32766)
                                {
                                    objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = 0;
                                    break;
                                }
                                objSubStructure.SellPricePoints[iSellPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, (int)objSubStructure.LastTradeQty);

                            }
                            else
                            {
                                objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].BestBidRate);
                                if (objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate == -32766)
                                {
                                    objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = 0;
                                    break;
                                }
                                objSubStructure.SellPricePoints[iSellPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].TotalBidQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, (long)objSubStructure.SellPricePoints[iSellPricePoints - 1].NoOfBid);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].Filler1);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].Filler2);
                            }
                        }
                        // Open interest is not in the message. It is copied from OIDataCollection
                        // by InstrumentCode when an entry exists; otherwise the three
                        // open-interest fields keep their defaults.
                        OIDetail info = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                        if (info != null)
                        {
                            objSubStructure.OpenInterestQty = info.OpenInterestQty;
                            objSubStructure.OpenInterestValue = info.OpenInterestValue;
                        objSubStructure.OpenInterestChange=info.OpenInterestChange;
                        }
                        // Built from the header time without zero padding, so 9, 5 and 7 give
                        // "9:5:7", and every record in one message gets the same value.
                        objSubStructure.Time = this.Hour + ":" + this.Minute + ":" + this.Second;

                        // The inherited field ends up holding the last mapped record of the
                        // message; unmapped records never overwrite it.
                        this.objSubStructure = objSubStructure;
                        // With no controller instance the record is decoded but not forwarded; the
                        // type argument tells sendData which broadcast layout produced the object.
                        if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                            ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(objSubStructure, typeof(COMMDirectMarketPictureSpreadBCast));
                    }
                    else
                    {
                       

                        // Unmapped instrument: the record is decoded with the same reads as the
                        // mapped path, field for field, so the cursor lands on the next record's
                        // InstrumentCode. No codes, open interest or Time are filled, and nothing
                        // is sent or stored.
                        objSubStructure.NoofTrades = CommodityBinaryFormatter.GetNativeUnsignedLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                        objSubStructure.Volume = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.Value = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructure.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                       
                        objSubStructure.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructure.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCommonOffset, (short)3);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", (short)3);

                        objSubStructure.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCommonOffset, (short)2);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", (short)2);

                        objSubStructure.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructure.ReservedField10 = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // TimeStamp is set to 0 and the value read is discarded, but the LONGLONG
                        // size is still added to keep the offset aligned.
                        objSubStructure.TimeStamp = 0;
                        CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructure.LastTradeQty = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructure.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCommonOffset);
                        intCommonOffset = intCommonOffset + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                        // Compressed summary fields use the same bases and order as the mapped
                        // path; their values are dropped with the record, but each call still
                        // moves the cursor.
                        objSubStructure.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                        objSubStructure.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                        objSubStructure.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);

                        // Same slot preparation as the mapped path, so the level loops below can
                        // index the first five entries.
                        for (int iBuyPricePoints = 0; iBuyPricePoints < 5; iBuyPricePoints++)
                        {
                            objSubStructure.BuyPricePoints[iBuyPricePoints] = new PricePoint();
                            objSubStructure.SellPricePoints[iBuyPricePoints] = new PricePoint();
                        }

                        for (int iBuyPricePoints = 0; iBuyPricePoints < objSubStructure.NoOfPricePoints; iBuyPricePoints++)
                        {


                            if (iBuyPricePoints == 0)
                            {
                                objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                                // Same stop value as the mapped path; the rate is left as read,
                                // which has no effect on output since this record is not
                                // published, while the break still decides where the sell ladder's
                                // bytes begin.
                                if (objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate == 32766)
                                {
                                    break;
                                }
                                objSubStructure.BuyPricePoints[iBuyPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, (int)objSubStructure.LastTradeQty);
                            }
                            else
                            {
                                objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].BestBidRate);
                                if (objSubStructure.BuyPricePoints[iBuyPricePoints].BestBidRate == 32766)
                                {
                                    break;
                                }
                                objSubStructure.BuyPricePoints[iBuyPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].TotalBidQty);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, (long)objSubStructure.BuyPricePoints[iBuyPricePoints - 1].NoOfBid);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].Filler1);
                                objSubStructure.BuyPricePoints[iBuyPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.BuyPricePoints[iBuyPricePoints - 1].Filler2);
                            }
                        }
                        // offer Price Points.
                        for (int iSellPricePoints = 0; iSellPricePoints < objSubStructure.NoOfPricePoints; iSellPricePoints++)
                        {
                            // Sell ladder reads mirror the mapped path exactly, so both paths
                            // consume identical byte counts for the same input.
                            if (iSellPricePoints == 0)
                            {
                                objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.LTP);
                                if (objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate == -32766)
                                {
                                    break;
                                }
                                objSubStructure.SellPricePoints[iSellPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.LastTradeQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, (int)objSubStructure.LastTradeQty);

                            }
                            else
                            {
                                objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].BestBidRate);
                                if (objSubStructure.SellPricePoints[iSellPricePoints].BestBidRate == -32766)
                                {
                                    break;
                                }
                                objSubStructure.SellPricePoints[iSellPricePoints].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].TotalBidQty);
                                objSubStructure.SellPricePoints[iSellPricePoints].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCommonOffset, (long)objSubStructure.SellPricePoints[iSellPricePoints - 1].NoOfBid);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].Filler1);
                                objSubStructure.SellPricePoints[iSellPricePoints].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCommonOffset, objSubStructure.SellPricePoints[iSellPricePoints - 1].Filler2);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the exception message is logged, with no record index or offset. The
                // exception is not rethrown, so MessageProcess returns normally after a partial
                // parse.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }
        /// <summary>
        /// Looks up the caret-separated code string for an instrument through the controller's data
        /// collection. It returns null when the controller instance is null, and the ?. operator
        /// yields null when GetDataCollection is null.
        /// </summary>
        private string GetCommonScriptCode(Int64 pintScriptCode)
        {
            if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                return ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection?.GetCommonScriptCodeWithoutTask(pintScriptCode);
            return null;
        }
    }
}
