/*
 * Parses one broadcast byte message into per-instrument records and forwards each usable record to
 * the shared controller instance. MessageProcess walks a single running offset through a fixed
 * header and then through NoOfRecs records, using BinaryFormatter for every read and size step.
 * Each record holds fixed fields, delta-compressed prices and quantities, and chained buy and sell
 * depth levels. Each record is enriched with a common code and any open-interest entry, then sent;
 * records with no common code are parsed but dropped. Any exception ends the whole message after
 * being logged.
 */
using System;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    class DirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            // One offset serves every read, and each step adds the width just read, so the
            // statement order is the wire layout and must not be rearranged.
            int intStartIndex = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                // Two bytes after ReservedField2 are skipped without being stored, which puts Hour
                // at offset 14.
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // NoOfRecs sits at offset 26 and the first record starts at 28; a zero or negative
                // count sends nothing.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                SubStructure objSubStructure = null;
                for (int intRecordCount = 0; intRecordCount < NoOfRecs; intRecordCount++)
                {
                    // Each record gets a fresh object, so the one handed to sendData is not reused
                    // for the next record.
                    objSubStructure = new SubStructure();
                    objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructure.NoofTrades = BinaryFormatter.GetNativeUnsignedLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");
                    objSubStructure.Volume = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objSubStructure.Value = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objSubStructure.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.Trend = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // LTP time parts are one byte each. The milliseconds field is three bytes read
                    // as text with control bytes such as 0x00 removed, so it can come back shorter
                    // than three characters.
                    objSubStructure.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructure.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intStartIndex, 3);
                    // The two-argument size call returns the requested CHAR width: 3 here and 2
                    // below.
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                    objSubStructure.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intStartIndex, 2);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                    objSubStructure.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.ReservedField10 = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // This count bounds how many depth levels each side may hold below.
                    objSubStructure.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructure.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    //SubRecord 1
                    objSubStructure.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructure.LastTradeQty = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // LTP and LastTradeQty close the fixed part, 76 bytes after the record start.
                    // They must be read before the compressed fields because they are those
                    // fields' bases.
                    objSubStructure.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex = intStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // From here each field takes 2, 6 or 10 bytes depending on its code, and the
                    // decoder moves the ref offset. Prices are deltas from LTP: with LTP 10000, a
                    // code of -150 gives OpenRate 9850.
                    objSubStructure.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    // Quantities use LastTradeQty as their base and the 64-bit decoder, whose
                    // escape carries 8 bytes.
                    objSubStructure.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                    objSubStructure.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);

                    // Only the first NoOfPricePoints slots get entries. If the count exceeds the
                    // arrays' length, the index throws and the catch ends the message.
                    for (int j = 0; j < objSubStructure.NoOfPricePoints; j++)
                    {
                        objSubStructure.BuyPricePoints[j] = new PricePoint();
                        objSubStructure.SellPricePoints[j] = new PricePoint();
                    }


                    // Buy levels are chained: level 0 decodes against LTP and LastTradeQty, and
                    // each later level against the same field of the level before. Example: with
                    // LTP 10000, a level 0 code of -10 gives 9990, then a level 1 code of -5 gives
                    // 9985.
                    for (int intSubRecordCount = 0; intSubRecordCount < objSubStructure.NoOfPricePoints; intSubRecordCount++)
                    {
                        if (intSubRecordCount == 0)
                        {
                            //Subrecord 3 - Price Point 1 Buy Order
                            objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                            // The decoder returns the marker 32766 unchanged. It ends the buy
                            // side: the rate is zeroed and that level's other fields are not read,
                            // so the next bytes belong to the sell side.
                            if (objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate == 32766)
                            {
                                objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.BuyPricePoints[intSubRecordCount].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            // NoOfBid uses the unsigned decoder; a negative sum there throws
                            // OverflowException and aborts the message.
                            objSubStructure.BuyPricePoints[intSubRecordCount].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.BuyPricePoints[intSubRecordCount].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            // The base is cast to int to match the 32-bit decoder's parameter.
                            objSubStructure.BuyPricePoints[intSubRecordCount].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, (int)objSubStructure.LastTradeQty);
                        }
                        else
                        {
                            //Subrecord 3 - Price Point 2-5 Buy Orders
                            objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.BuyPricePoints[intSubRecordCount - 1].BestBidRate);
                            if (objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate == 32766)
                            {
                                objSubStructure.BuyPricePoints[intSubRecordCount].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.BuyPricePoints[intSubRecordCount].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.BuyPricePoints[intSubRecordCount - 1].TotalBidQty);
                            // The previous unsigned count is cast back to long to serve as the
                            // base.
                            objSubStructure.BuyPricePoints[intSubRecordCount].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intStartIndex, (long)objSubStructure.BuyPricePoints[intSubRecordCount - 1].NoOfBid);
                            objSubStructure.BuyPricePoints[intSubRecordCount].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.BuyPricePoints[intSubRecordCount - 1].Filler1);
                            objSubStructure.BuyPricePoints[intSubRecordCount].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.BuyPricePoints[intSubRecordCount - 1].Filler2);
                        }
                    }

                    // Sell levels follow the buy levels in the same chained layout, starting again
                    // from LTP and LastTradeQty.
                    for (int intSubRecordCount = 0; intSubRecordCount < objSubStructure.NoOfPricePoints; intSubRecordCount++)
                    {
                        if (intSubRecordCount == 0)
                        {
                            //Subrecord 4 - Price Point 1 Sell Order
                            objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.LTP);
                            // The sell side ends on -32766 instead of 32766; the sell rate is held
                            // in BestBidRate as well.
                            if (objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate == -32766)
                            {
                                objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[intSubRecordCount].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intSubRecordCount].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intSubRecordCount].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[intSubRecordCount].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, (int)objSubStructure.LastTradeQty);
                        }
                        else
                        {
                            //Subrecord 4 - Price Point 2-5 Sell Orders
                            objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.SellPricePoints[intSubRecordCount - 1].BestBidRate);
                            if (objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate == -32766)
                            {
                                objSubStructure.SellPricePoints[intSubRecordCount].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[intSubRecordCount].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.SellPricePoints[intSubRecordCount - 1].TotalBidQty);
                            objSubStructure.SellPricePoints[intSubRecordCount].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intStartIndex, (long)objSubStructure.SellPricePoints[intSubRecordCount - 1].NoOfBid);
                            objSubStructure.SellPricePoints[intSubRecordCount].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objSubStructure.SellPricePoints[intSubRecordCount - 1].Filler1);
                            objSubStructure.SellPricePoints[intSubRecordCount].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objSubStructure.SellPricePoints[intSubRecordCount - 1].Filler2);
                        }
                    }

                    // A null or empty result means the record is not enriched, stored or sent.
                    string CommonScriptCode = GetCommonScriptCode(objSubStructure.InstrumentCode);
                    if (!string.IsNullOrEmpty(CommonScriptCode))
                    {
                        string[] strCommonArray = CommonScriptCode.Split('^');
                        // Only exactly four '^'-separated parts set CommonCode, Source and Market,
                        // taken from the first three; otherwise these are left unset here and the
                        // record is still sent. A non-numeric part makes Convert.ToInt32 throw,
                        // which ends the message.
                        if (strCommonArray.Length == 4)
                        {
                            objSubStructure.CommonCode = Convert.ToInt32(strCommonArray[0].ToString());
                            objSubStructure.Source = Convert.ToInt32(strCommonArray[1].ToString());
                            objSubStructure.Market = Convert.ToInt32(strCommonArray[2].ToString());
                        }


                        // Open-interest values are copied only when a matching entry exists.
                        var objOI = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                        if (objOI != null)
                        {
                            objSubStructure.OpenInterestQty = objOI.OpenInterestQty;
                            objSubStructure.OpenInterestValue = objOI.OpenInterestValue;
                            objSubStructure.OpenInterestChange = objOI.OpenInterestChange;
                        }

                        // Built from the header time, not the LTP time, with no zero padding and
                        // no milliseconds: Hour 9, Minute 5, Second 7 gives "9:5:7".
                        objSubStructure.Time = Hour + ":" + Minute + ":" + Second;

                        // Only the latest record to reach this point is kept; earlier ones are
                        // overwritten.
                        this.objSubStructure = objSubStructure;
                        // Without the shared controller instance, the record is parsed but not
                        // forwarded.
                        if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                        {
                            ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructure,typeof(DirectMarketPictureBCast));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception is logged and swallowed. Records already sent stay sent, the
                // remaining records in this message are skipped, and the caller sees no error.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }

        }
        /// <summary>
        /// Returns null when the shared controller or its data collection is missing, which
        /// MessageProcess treats like an unknown instrument; the int instrument code widens to long
        /// here.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null && ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
            {
                return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            
            return null;
        }
    }
}
