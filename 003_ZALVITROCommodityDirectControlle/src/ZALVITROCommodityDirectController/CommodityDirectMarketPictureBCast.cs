/*
 * Parses one market-picture broadcast buffer. The buffer holds a fixed header (message type,
 * reserved fields, an hour/minute/second/millisecond time and a record count), followed by
 * NoOfRecs instrument records. A single offset cursor moves through the bytes: fixed-size reads
 * advance it by the field's native size, and the decompression helpers advance it themselves
 * through ref. Many prices and quantities are read with a base value, which is the record's LTP or
 * LastTradeQty, or for deeper depth levels the previous level's value. Each finished record is
 * enriched from the script-code lookup and the open-interest collection, stored on the instance
 * and handed to the global controller's sendData. Any exception ends parsing of the whole buffer,
 * and records already sent stay sent.
 */
using System;
using DirectMessageController;

namespace ZALVITROCommodityDirectController
{
    class CommodityDirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
        #region DirectMessageProcess
        /// <summary>
        /// Overrides the base parser. Fields are read strictly in wire order, so inserting,
        /// removing or reordering any read shifts every field after it.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // This is the only read cursor. After every fixed-size read it must grow by exactly
            // that field's size, or each later field is read from the wrong bytes.
            int offset = 0;
            try
            {
                MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField2 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                // Skips an unsigned short without storing it. This places Hour at its proper
                // position.
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Millisecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // The outer loop runs this many times. A zero or negative count decodes nothing
                // and sends nothing.
                NoOfRecs = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");


                SubStructure objSubStructure = null;

                for (int intRecordCounter = 0; intRecordCounter < NoOfRecs; intRecordCounter++)
                {
                    // A new instance is made for each record, so each object passed to sendData is
                    // distinct and is not changed by the next iteration.
                    objSubStructure = new SubStructure();
                    objSubStructure.InstrumentCode = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructure.NoofTrades = CommodityBinaryFormatter.GetNativeUnsignedLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");
                    objSubStructure.Volume = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objSubStructure.Value = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objSubStructure.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // Read as a 3-character string, and the cursor moves by 3 chars to match.
                    objSubStructure.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, offset, 3);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                    // These two chars are consumed to keep alignment. The stored string is
                    // replaced below with the formatted TimeStamp.
                    objSubStructure.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, offset, 2);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                    objSubStructure.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.ReservedField10 = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // This count bounds both depth loops and indexes BuyPricePoints and
                    // SellPricePoints. If it exceeds those arrays' length, the indexing throws and
                    // the catch abandons the rest of the buffer.
                    objSubStructure.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.TimeStamp = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // Overwrites ReservedField8 with the nanosecond TimeStamp rendered to
                    // microseconds. For example, a time of 09:15:02 plus 123456 microseconds
                    // becomes "09:15:02.123456".
                    objSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");
                    objSubStructure.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructure.LastTradeQty = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // LTP is read in full before the compressed fields because it is the base
                    // value passed to them. Moving this read after them would hand them an unset
                    // base.
                    objSubStructure.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, offset);
                    offset += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    // From here on, each helper takes offset by ref and advances it by however
                    // many bytes it consumed. For that reason no explicit size addition follows
                    // these calls.
                    objSubStructure.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    // Quantity fields use the LongLong helper with LastTradeQty as the base. Price
                    // fields use LTP.
                    objSubStructure.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                    objSubStructure.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                    objSubStructure.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                    objSubStructure.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    objSubStructure.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                    // Both sides are allocated for every level before any level is read. A level
                    // left unread after an early break is still a non-null PricePoint with default
                    // fields.
                    for (int i = 0; i < objSubStructure.NoOfPricePoints; i++)
                    {
                        objSubStructure.BuyPricePoints[i] = new PricePoint();
                        objSubStructure.SellPricePoints[i] = new PricePoint();
                    }

                    // Buy depth: level 0 takes LTP and LastTradeQty as bases, and each later level
                    // takes the fields of the level before it, so the levels must be read in
                    // order.
                    for (int intTempCounter = 0; intTempCounter < objSubStructure.NoOfPricePoints; intTempCounter++)
                    {
                        if (intTempCounter == 0)
                        {
                            objSubStructure.BuyPricePoints[intTempCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                            // A decoded rate of 32766 ends the buy side. The rate is stored as 0,
                            // the other four fields of that level are not read, and the sell side
                            // starts right after this rate's bytes.
                            if (objSubStructure.BuyPricePoints[intTempCounter].BestBidRate == 32766)
                            {
                                objSubStructure.BuyPricePoints[intTempCounter].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.BuyPricePoints[intTempCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            objSubStructure.BuyPricePoints[intTempCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            objSubStructure.BuyPricePoints[intTempCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            // This helper takes an int base, so LastTradeQty is cast to int here.
                            objSubStructure.BuyPricePoints[intTempCounter].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, ((int)objSubStructure.LastTradeQty));
                        }
                        else
                        {
                            // Chained base: for example, level 2's BestBidRate is decoded against
                            // level 1's already decoded BestBidRate, not against LTP.
                            objSubStructure.BuyPricePoints[intTempCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.BuyPricePoints[intTempCounter - 1].BestBidRate);
                            if (objSubStructure.BuyPricePoints[intTempCounter].BestBidRate == 32766)
                            {
                                objSubStructure.BuyPricePoints[intTempCounter].BestBidRate = 0;
                                // Levels after this one keep their default values, and no more
                                // buy-side bytes are consumed.
                                break;
                            }
                            objSubStructure.BuyPricePoints[intTempCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.BuyPricePoints[intTempCounter - 1].TotalBidQty);
                            // NoOfBid from the previous level is cast to long because that is the
                            // base type this helper takes.
                            objSubStructure.BuyPricePoints[intTempCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref offset, (long)objSubStructure.BuyPricePoints[intTempCounter - 1].NoOfBid);
                            objSubStructure.BuyPricePoints[intTempCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.BuyPricePoints[intTempCounter - 1].Filler1);
                            objSubStructure.BuyPricePoints[intTempCounter].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.BuyPricePoints[intTempCounter - 1].Filler2);
                        }
                    }
                    // Sell depth has the same layout and chaining as buy depth. It starts at
                    // whatever offset the buy loop stopped at, including an early break.
                    for (int intTempCounter = 0; intTempCounter < objSubStructure.NoOfPricePoints; intTempCounter++)
                    {
                        if (intTempCounter == 0)
                        {
                            objSubStructure.SellPricePoints[intTempCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.LTP);
                            // The sell side's end marker is -32766, the negative of the buy side's
                            // 32766. A match zeroes the rate and stops reading sell levels.
                            if (objSubStructure.SellPricePoints[intTempCounter].BestBidRate == -32766)
                            {
                                objSubStructure.SellPricePoints[intTempCounter].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[intTempCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intTempCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intTempCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intTempCounter].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, ((int)objSubStructure.LastTradeQty));
                        }
                        else
                        {
                            objSubStructure.SellPricePoints[intTempCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.SellPricePoints[intTempCounter - 1].BestBidRate);
                            if (objSubStructure.SellPricePoints[intTempCounter].BestBidRate == -32766)
                            {
                                objSubStructure.SellPricePoints[intTempCounter].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[intTempCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.SellPricePoints[intTempCounter - 1].TotalBidQty);
                            objSubStructure.SellPricePoints[intTempCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref offset, (long)objSubStructure.SellPricePoints[intTempCounter - 1].NoOfBid);
                            objSubStructure.SellPricePoints[intTempCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref offset, objSubStructure.SellPricePoints[intTempCounter - 1].Filler1);
                            objSubStructure.SellPricePoints[intTempCounter].Filler2 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref offset, objSubStructure.SellPricePoints[intTempCounter - 1].Filler2);
                        }
                    }
                    // The result is null when the controller or its data collection is missing. A
                    // null or empty result skips enrichment and sending, so the decoded record is
                    // dropped, although its bytes have already been consumed.
                    string strCommonScriptCode = GetCommonScriptCode(objSubStructure.InstrumentCode);
                    if (!String.IsNullOrEmpty(strCommonScriptCode))
                    {
                        // Exactly five '^'-separated parts are expected. Parts 0, 1, 2 and 4
                        // become CommonCode, Source, Market and DecimalLocator, and part 3 is not
                        // used. For example, "10^1^2^x^2" gives 10, 1, 2 and 2.
                        string[] internalDetails = strCommonScriptCode.Split('^');
                        // With any other part count these four fields stay unset, but the record
                        // is still enriched with open interest and sent.
                        if (internalDetails.Length == 5)
                        {
                            // Convert.ToInt32 throws on non-numeric text. The catch then ends
                            // processing of this record and every record after it.
                            objSubStructure.CommonCode = Convert.ToInt32(internalDetails[0].ToString());
                            objSubStructure.Source = Convert.ToInt32(internalDetails[1].ToString());
                            objSubStructure.Market = Convert.ToInt32(internalDetails[2].ToString());
                            objSubStructure.DecimalLocator = Convert.ToInt32(internalDetails[4].ToString());
                            // This shared static is overwritten for each record, so after the loop
                            // it holds the locator of the last record that had five parts.
                            Global.DecimalLocator = objSubStructure.DecimalLocator;
                        }
                        // Open-interest figures are copied only when the collection has an entry
                        // for this instrument. Otherwise they keep their defaults.
                        OIDetail objOITemp = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                        if (objOITemp != null)
                        {
                            objSubStructure.OpenInterestQty = objOITemp.OpenInterestQty;
                            objSubStructure.OpenInterestValue = objOITemp.OpenInterestValue;
                            objSubStructure.OpenInterestChange = objOITemp.OpenInterestChange;
                        }
                        // Built from the header time, so every record in one buffer gets the same
                        // Time. There is no zero padding: Hour 9, Minute 5, Second 7 gives
                        // "9:5:7".
                        objSubStructure.Time = Hour.ToString() + ":" + Minute.ToString() + ":" + Second.ToString();
                        // After the loop, this field holds the last record that passed the
                        // script-code check.
                        this.objSubStructure = objSubStructure;

                        // The record is stored on the instance even when there is no controller,
                        // but it is sent only when the controller exists.
                        if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                        {
                            ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(objSubStructure, typeof(CommodityDirectMarketPictureBCast));
                        }
                    }
                }
            }
            catch (Exception exe)
            {
                // Only the exception message is logged. Records not yet reached in this buffer are
                // never decoded.
                Global.WriteToLogFile("Error While Fill Message : " + exe.Message);
            }
        }
        /// <summary>
        /// Maps the instrument code to its '^'-delimited script details through the controller's
        /// data collection. It returns null instead of throwing when the controller or its
        /// collection is absent.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController == null || ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection == null)
                return null;
            return ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
        }
        #endregion
    }
}
