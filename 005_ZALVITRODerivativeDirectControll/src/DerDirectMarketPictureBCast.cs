/*
 * Decodes a binary market-picture broadcast into SubStructure records and forwards them to the
 * controllers. MessageProcess reads a fixed header into the inherited fields and then branches on
 * MessageType. Types 2034 and 2028 each decode one record and send it to the LPP controller. Any
 * other type decodes NoOfRecs records, each with a buy and a sell price ladder, and sends them to
 * the main controller. Every read advances one shared byte offset, so fields must be read in wire
 * order. Each record is enriched through GetCommonScriptCode, plus open-interest data on the
 * multi-record path, and stored in objSubStructure before it is sent.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    class DerDirectMarketPictureBCast : DirectMessageController.DirectMarketPictureBCastBase
    {

        /// <summary>
        /// Any exception from decoding, lookup or sending is caught at the end and logged. Records
        /// already sent stay sent, and the remaining records of the message are dropped.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Byte offset into pobjBytes. After each plain read, that field's size is added here;
            // the ref-based decompress calls further down advance it themselves.
            int counter = 0;
            try
            {
                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // An unsigned short is skipped without being stored, but the offset still moves
                // past it so that Hour is read from the right place.
                counter += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                Hour = DerBinaryFormatter.GetNativeShort (pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Millisecond = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs only drives the loop of the default branch; types 2034 and 2028 read
                // exactly one record whatever it holds.
                NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                DirectMarketPictureBCastBase.SubStructure pobjSubStructure = null;
                string strScriptWithStar;
                string[] arrScriptCode;
                int lintCounter;
                int pointCounter;
                int pLessThanCounter;

                OIDetail objOIDetail;

                // Type 2034 carries one record: instrument code, upper and lower execution-price
                // limits, and two reserved longs.
                if (MessageType == 2034)
                {

                    pobjSubStructure = new SubStructure();
                    pobjSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjSubStructure.UpperLimitExecutionPrice = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                    pobjSubStructure.LowerLimitExecutionPrice = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                    pobjSubStructure.ReservedField5 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjSubStructure.ReservedField10 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    // These defaults stay when the lookup below returns null, an empty string, or
                    // a string that does not split into exactly four parts.
                    pobjSubStructure.Source = 1; pobjSubStructure.Market = 2;

                    // There is no zero padding and no milliseconds: Hour 9, Minute 5, Second 3
                    // gives "9:5:3".
                    pobjSubStructure.Time = Hour + ":" + Minute + ":" + Second;

                    strScriptWithStar = GetCommonScriptCode(pobjSubStructure.InstrumentCode);

                    if (!string.IsNullOrEmpty(strScriptWithStar))
                    {
                        // For example, "12^3^4^x" splits into four parts, giving CommonCode 12,
                        // Source 3 and Market 4; part 3 is ignored. A non-numeric part among the
                        // first three makes Convert.ToInt32 throw, and processing ends in the
                        // catch below.
                        arrScriptCode = strScriptWithStar.Split('^');
                        if (arrScriptCode.Length == 4)
                        {
                            pobjSubStructure.CommonCode = Convert.ToInt32(arrScriptCode[0].ToString());
                            pobjSubStructure.Source = Convert.ToInt32(arrScriptCode[1].ToString());
                            pobjSubStructure.Market = Convert.ToInt32(arrScriptCode[2].ToString());
                        }
                    }

                    // objSubStructure is the inherited field holding the latest decoded record. It
                    // is updated even when no LPP controller exists and nothing is sent.
                    objSubStructure = pobjSubStructure;

                    // Without an LPP controller instance, the record is decoded but not forwarded.
                    if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP != null)
                    {
                   
                        // For both single-record types, the type argument passed is
                        // LPPRangeBCastBase rather than this class.
                        ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP.sendData(pobjSubStructure, typeof(DirectMessageController.LPPRangeBCastBase));

                    }
                    


                }
                else if (MessageType == 2028)
                {
                    // Type 2028 carries one record: instrument code, a 64-bit implied volatility
                    // and two reserved longs. Enrichment and sending follow the 2034 path.
                    pobjSubStructure = new SubStructure();

                    pobjSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjSubStructure.ImpliedVolatility= DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    pobjSubStructure.ReservedField5 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjSubStructure.ReservedField6 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                    counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjSubStructure.Source = 1; pobjSubStructure.Market = 2;

                    pobjSubStructure.Time = Hour + ":" + Minute + ":" + Second;

                    strScriptWithStar = GetCommonScriptCode(pobjSubStructure.InstrumentCode);

                    if (!string.IsNullOrEmpty(strScriptWithStar))
                    {
                        arrScriptCode = strScriptWithStar.Split('^');
                        if (arrScriptCode.Length == 4)
                        {
                            pobjSubStructure.CommonCode = Convert.ToInt32(arrScriptCode[0].ToString());
                            pobjSubStructure.Source = Convert.ToInt32(arrScriptCode[1].ToString());
                            pobjSubStructure.Market = Convert.ToInt32(arrScriptCode[2].ToString());
                        }
                    }


                    objSubStructure = pobjSubStructure;

                    if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP != null)
                    {
                  
                        ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP.sendData(pobjSubStructure, typeof(DirectMessageController.LPPRangeBCastBase));
                        
                    }
                }
                else
                {
                    // Any other type holds NoOfRecs consecutive records, each with fixed fields,
                    // decompressed rates and quantities, then the two price ladders. A NoOfRecs of
                    // zero or less decodes and sends nothing.
                    for (lintCounter = 0; lintCounter < NoOfRecs; lintCounter++)
                    {
                        // A fresh SubStructure is made for each record, so a record already handed
                        // to sendData is not overwritten by later iterations.
                        pobjSubStructure = new SubStructure();

                        pobjSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                        pobjSubStructure.NoofTrades = DerBinaryFormatter.GetNativeUnsignedLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                        pobjSubStructure.Volume = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        pobjSubStructure.Value = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        pobjSubStructure.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        pobjSubStructure.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        pobjSubStructure.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        pobjSubStructure.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // The milliseconds field is read as a three-character string rather than a
                        // number; the offset advances by three CHAR sizes.
                        pobjSubStructure.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, counter, 3);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        pobjSubStructure.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, counter, 2);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        pobjSubStructure.ReservedField9 = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        pobjSubStructure.ReservedField10 = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        pobjSubStructure.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        
                        pobjSubStructure.TimeStamp = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // Replaces the two-character ReservedField8 read above with TimeStamp
                        // converted by Global.ConvertNanoSecondsToDateTime and formatted to six
                        // fractional digits, e.g. "09:15:02.123456".
                        pobjSubStructure.ReservedField8  = Global.ConvertNanoSecondsToDateTime(pobjSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");
                        
                        pobjSubStructure.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                        pobjSubStructure.LastTradeQty = DerBinaryFormatter.GetNativeLongLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // LTP and LastTradeQty must be read before the decompressed fields below,
                        // because they are passed to them as reference values.
                        pobjSubStructure.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                        counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");


                        // Each decompress call takes counter by ref and moves it past the bytes it
                        // consumed, so these calls must stay in this order. Rates use LTP as the
                        // reference value and quantities use LastTradeQty.
                        pobjSubStructure.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                        pobjSubStructure.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                        pobjSubStructure.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                        pobjSubStructure.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                        pobjSubStructure.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);


                        // Both ladders get NoOfPricePoints new entries before decoding, so an
                        // early stop below leaves the remaining levels as default PricePoint
                        // objects.
                        for (pointCounter = 0; pointCounter < pobjSubStructure.NoOfPricePoints; pointCounter++)
                        {
                            pobjSubStructure.BuyPricePoints[pointCounter] = new PricePoint();
                            pobjSubStructure.SellPricePoints[pointCounter] = new PricePoint();
                        }

                        // In the buy ladder, level 0 is decoded against LTP and LastTradeQty, and
                        // each later level against the same field of the level before it. Levels
                        // must therefore be decoded in order.
                        for (pLessThanCounter = 0; pLessThanCounter < pobjSubStructure.NoOfPricePoints; pLessThanCounter++)
                        {

                            if (pLessThanCounter == 0)
                            {
                                pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                                // A decoded rate of 32766 ends the buy ladder: the rate is zeroed
                                // and no more buy fields are read. The sell ladder then starts
                                // right after that rate.
                                if (pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate == 32766)
                                {

                                    pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate = 0;
                                    break;
                                }

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                // Filler2 goes through the int-based short-long decoder, so it
                                // receives LastTradeQty cast to int as its reference.
                                pobjSubStructure.BuyPricePoints[pLessThanCounter].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, (int)pobjSubStructure.LastTradeQty);
                            }
                            else
                            {
                                pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.BuyPricePoints[pLessThanCounter - 1].BestBidRate);

                                if (pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate == 32766)
                                {
                                    pobjSubStructure.BuyPricePoints[pLessThanCounter].BestBidRate = 0;
                                    break;
                                }
                                pobjSubStructure.BuyPricePoints[pLessThanCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.BuyPricePoints[pLessThanCounter - 1].TotalBidQty);

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref counter, (long)pobjSubStructure.BuyPricePoints[pLessThanCounter - 1].NoOfBid);

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.BuyPricePoints[pLessThanCounter - 1].Filler1);

                                pobjSubStructure.BuyPricePoints[pLessThanCounter].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.BuyPricePoints[pLessThanCounter - 1].Filler2);
                            }
                        }

                        // The sell ladder is decoded the same way into SellPricePoints, still
                        // using the BestBidRate and TotalBidQty fields. Its end marker is -32766.
                        for (pLessThanCounter = 0; pLessThanCounter < pobjSubStructure.NoOfPricePoints; pLessThanCounter++)
                        {

                            if (pLessThanCounter == 0)
                            {
                                pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.LTP);

                                // Zeroed and stopped as in the buy ladder; the remaining sell
                                // levels keep their default values.
                                if (pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate == -32766)
                                {

                                    pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate = 0;
                                    break;
                                }

                                pobjSubStructure.SellPricePoints[pLessThanCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.LastTradeQty);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, (int)pobjSubStructure.LastTradeQty);
                            }
                            else
                            {
                                pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.SellPricePoints[pLessThanCounter - 1].BestBidRate);

                                if (pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate == -32766)
                                {
                                    pobjSubStructure.SellPricePoints[pLessThanCounter].BestBidRate = 0;
                                    break;
                                }
                                pobjSubStructure.SellPricePoints[pLessThanCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.SellPricePoints[pLessThanCounter - 1].TotalBidQty);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref counter, (long)pobjSubStructure.SellPricePoints[pLessThanCounter - 1].NoOfBid);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref counter, pobjSubStructure.SellPricePoints[pLessThanCounter - 1].Filler1);

                                pobjSubStructure.SellPricePoints[pLessThanCounter].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref counter, pobjSubStructure.SellPricePoints[pLessThanCounter - 1].Filler2);
                            }
                        }

						// This lookup also decides publishing: a record whose common script code
						// is null or empty is decoded but neither enriched nor sent.
						strScriptWithStar = GetCommonScriptCode(pobjSubStructure.InstrumentCode);

						if (!string.IsNullOrEmpty(strScriptWithStar))
						{
							arrScriptCode = strScriptWithStar.Split('^');
							if (arrScriptCode.Length == 4)
							{
								pobjSubStructure.CommonCode = Convert.ToInt32(arrScriptCode[0].ToString());
								pobjSubStructure.Source = Convert.ToInt32(arrScriptCode[1].ToString());
								pobjSubStructure.Market = Convert.ToInt32(arrScriptCode[2].ToString());
							}

                            objOIDetail = new OIDetail();

                            // Open-interest values come from OIDataCollection keyed by
                            // InstrumentCode. A null result leaves the record's open-interest
                            // fields as constructed.
                            objOIDetail = OIDataCollection.GetValueFromCollection(pobjSubStructure.InstrumentCode);

                            if (objOIDetail != null)
                            {
                                pobjSubStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                                pobjSubStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                                pobjSubStructure.OpenInterestChange = objOIDetail.OpenInterestChange;
                            }




							pobjSubStructure.Time = Hour + ":" + Minute + ":" + Second;

							// Each record that reaches this point overwrites objSubStructure, so
							// after the message it holds the last such record.
							objSubStructure = pobjSubStructure;

							if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
							{
                                           
								// The record is tagged with DerDirectMarketPictureBCast. Without a
								// main controller instance, nothing is forwarded.
								ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(pobjSubStructure, typeof(DerDirectMarketPictureBCast));
                               
							}
						}
                    }
                }              
            }
            catch (Exception ex)
            {
                // Only ex.Message is logged. The message is abandoned at the point of failure, and
                // fields already decoded keep their values.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Returns the common script code string for an instrument from the main controller's data
        /// collection. It returns null when the controller or its collection is not set, and
        /// callers treat null like an empty result.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            else
                return null;
        }

        /// <summary>
        /// The same lookup against the LPP controller's data collection, returning null when that
        /// controller or its collection is not set.
        /// </summary>
        private string GetCommonScriptCode_LPP(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP.GetDataCollection != null)
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController_LPP.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            else
                return null;
        }
    }
}
