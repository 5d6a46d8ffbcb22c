/*
 * Decodes one binary spread market-picture broadcast: a fixed header followed by NoOfRecs
 * instrument records, all read in sequence with a single byte cursor. For each record,
 * MessageProcess reads the instrument code and asks GetCommonScriptCode for a caret-separated
 * script code. When one is found, it fills a SubStructure with trade totals, rates and the buy and
 * sell price levels, adds open-interest figures cached by OpenIntrestBCast, stores it in
 * base.objSubStructure and forwards it through the global controller's sendData. When none is
 * found, the record is still parsed so the cursor reaches the next record, but nothing is
 * forwarded. Any exception stops the rest of the buffer and is only logged.
 */
using System;
using System.Linq;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    /// <summary>
    /// Code generator in regard to all DirectMarketPicture Process.
    /// It create all collection related to DirectMarketPicture messages.
    /// </summary>
    class DirectMarketPictureSpreadBCast : DirectMessageController.DirectMarketPictureBCastBase
    {
        /// <summary>
        /// DirectMarketPicture message is processed in this method.
        /// It read bytes and assign value to structure.
        /// </summary>
        /// <param name="pobjBytes"></param>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // intCurrentPos is the only cursor into pobjBytes. Every read is followed by advancing
            // it by that field's native size, so fields must be read in exact wire order. Reading
            // one field with the wrong size shifts every field after it, including those of the
            // following records.
            int intCurrentPos = 0;

            // A single try covers the header and all records. An exception in record N, such as
            // reading past the end of the buffer or a failed number conversion, drops records N
            // onward; records already forwarded through sendData stay forwarded.
            try
            {

                // The header begins with MessageType and two reserved LONG fields, each read at
                // the current offset before the cursor moves past it.
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // This unsigned short header field is skipped without being stored. Only the
                // cursor moves, which keeps Hour and every later header field at the right offset.
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                // Hour, Minute and Second come from the header and are shared by every record in
                // the message; they are used later to build each record's Time string.
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the record loop below. A value of zero or less means only the
                // header is read and nothing is forwarded.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // The variable is declared once, but a new SubStructure is created on each pass,
                // so every forwarded record is a separate object.
                SubStructure objSubStructure = null;

                for (int i = 0; i < NoOfRecs; i++)
                {
                        objSubStructure = new SubStructure();
                        // InstrumentCode is the first field of each record. It is the key for both
                        // the script-code lookup and the open-interest cache lookup further down.
                        objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                        intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // The result of this lookup decides between the two branches below: full
                        // decode and forward, or parse-only to keep the cursor aligned.
                        string strScriptCode = GetCommonScriptCode(objSubStructure.InstrumentCode);

                        if (!string.IsNullOrEmpty(strScriptCode))
                        {
                            // The script code is split on '^'. Only when there are exactly four
                            // parts are the first three converted to CommonCode, Source and
                            // Market; the fourth is not used. For example, "12^3^4^9" gives 12, 3
                            // and 4. Any other part count leaves these three fields at their
                            // defaults, but the record is still decoded and forwarded. A part that
                            // is not numeric makes Convert.ToInt32 throw, which ends the whole
                            // message through the catch below.
                            string[] strCommonCodeAndSourceAndMarket = strScriptCode.Split('^');

                            if (strCommonCodeAndSourceAndMarket.Length == 4)
                            {
                                objSubStructure.CommonCode = Convert.ToInt32(strCommonCodeAndSourceAndMarket[0].ToString());
                                objSubStructure.Source = Convert.ToInt32(strCommonCodeAndSourceAndMarket[1].ToString());
                                objSubStructure.Market = Convert.ToInt32(strCommonCodeAndSourceAndMarket[2].ToString());

                            }

                            // A fixed-width block follows: trade count, volume, value, four
                            // single-char flags, market type and session number, then the
                            // last-trade time parts.
                            objSubStructure.NoofTrades = BinaryFormatter.GetNativeUnsignedLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                            objSubStructure.Volume = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.Value = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.Trend = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            // LTP_MiliSecond is a 3-char string, so the cursor advances by three
                            // CHAR widths rather than one.
                            objSubStructure.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 3);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                            // ReservedField8 is first read here as a 2-char string. In this branch
                            // it is later replaced by the formatted timestamp.
                            objSubStructure.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 2);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                            objSubStructure.ReservedField9 = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.ReservedField10 = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            // NoOfPricePoints is read here, ahead of the compressed section, but
                            // it is used only afterwards to limit how many buy and sell levels are
                            // decoded.
                            objSubStructure.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            // TimeStamp is a LONGLONG passed to
                            // Global.ConvertNanoSecondsToDateTime on the next line.
                            objSubStructure.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                            // ReservedField8 is overwritten with the converted timestamp,
                            // formatted as hours, minutes, seconds and six fractional digits, for
                            // example "09:15:02.123456". This replaces the two characters read
                            // earlier.
                            objSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");

                            // CloseRate and LastTradeQty are plain fixed-width reads. LastTradeQty
                            // becomes the base value for every compressed quantity below.
                            objSubStructure.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                            objSubStructure.LastTradeQty = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");


                            // LTP must be read before any compressed rate, because it is the base
                            // value passed to every rate decode that follows and to the first buy
                            // and sell levels.
                            objSubStructure.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                            // From here on, fields are compressed. Each helper receives the cursor
                            // by ref and moves it itself by however many bytes it consumed, so no
                            // fixed size is added here. Rates are decoded against LTP, and
                            // quantities such as Indicative_Equilbrium_Qty, TotalBidQty and
                            // TotalOfferQty against LastTradeQty.
                            objSubStructure.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            // Quantity fields use the LongLong variant with LastTradeQty as base,
                            // while the rate fields around them use the Long variant with LTP as
                            // base.
                            objSubStructure.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            // Five PricePoint objects are created for each side before any level
                            // is read. Levels that the data does not fill, or that are skipped
                            // after a stop value, still exist with default values rather than
                            // being null.
                            for (int intIndex = 0; intIndex < 5; intIndex++)
                            {
                                objSubStructure.BuyPricePoints[intIndex] = new PricePoint();
                                objSubStructure.SellPricePoints[intIndex] = new PricePoint();


                            }
                            // Buy levels are read in order. Level 0 is decoded against LTP and
                            // LastTradeQty. Each later level is decoded against the same field of
                            // the level before it; for example, level 2's BestBidRate uses level
                            // 1's decoded BestBidRate as its base. This is why levels cannot be
                            // decoded out of order or skipped.
                            for (int intIndex = 0; intIndex < objSubStructure.NoOfPricePoints; intIndex++)
                            {
                                if (intIndex == 0)
                                {
                                    objSubStructure.BuyPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                                    // If the decoded buy rate equals 32766, it is stored as 0 and
                                    // no further buy levels are read. The sell loop then continues
                                    // from the current cursor.
                                    if (objSubStructure.BuyPricePoints[intIndex].BestBidRate == 32766)
                                    {
                                        objSubStructure.BuyPricePoints[intIndex].BestBidRate = 0;
                                        break;
                                    }

                                    objSubStructure.BuyPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    // NoOfBid uses the unsigned-short decoder with LastTradeQty as
                                    // base, unlike the signed decoders used for the quantity
                                    // fields.
                                    objSubStructure.BuyPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.BuyPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    // Filler2 is decoded with the Long variant, so LastTradeQty is
                                    // cast to int to serve as its base.
                                    objSubStructure.BuyPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, (int)objSubStructure.LastTradeQty);
                                }
                                else
                                {
                                    // For later levels, the base is the previous level's
                                    // already-decoded BestBidRate, not LTP, so each level depends
                                    // on the one before it being decoded correctly.
                                    objSubStructure.BuyPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].BestBidRate);

                                    if (objSubStructure.BuyPricePoints[intIndex].BestBidRate == 32766)
                                    {
                                        objSubStructure.BuyPricePoints[intIndex].BestBidRate = 0;
                                        break;
                                    }

                                    // Quantity, order count and filler bases likewise come from
                                    // the previous level's same field. The previous NoOfBid is
                                    // cast to long for its decoder.
                                    objSubStructure.BuyPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].TotalBidQty);

                                    objSubStructure.BuyPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, (long)objSubStructure.BuyPricePoints[intIndex - 1].NoOfBid);

                                    objSubStructure.BuyPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].Filler1);

                                    objSubStructure.BuyPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].Filler2);
                                }
                            }

                            // The sell side repeats the buy-side layout with SellPricePoints,
                            // decoded against LTP and LastTradeQty for level 0 and the previous
                            // sell level after that. It stops on -32766 instead of 32766.
                            for (int intIndex = 0; intIndex < objSubStructure.NoOfPricePoints; intIndex++)
                            {
                                if (intIndex == 0)
                                {
                                    objSubStructure.SellPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                                    // A decoded sell rate of -32766 is stored as 0 and ends the
                                    // sell levels for this record.
                                    if (objSubStructure.SellPricePoints[intIndex].BestBidRate == -32766)
                                    {
                                        objSubStructure.SellPricePoints[intIndex].BestBidRate = 0;
                                        break;
                                    }

                                    objSubStructure.SellPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, (int)objSubStructure.LastTradeQty);
                                }
                                else
                                {
                                    objSubStructure.SellPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].BestBidRate);

                                    if (objSubStructure.SellPricePoints[intIndex].BestBidRate == -32766)
                                    {
                                        objSubStructure.SellPricePoints[intIndex].BestBidRate = 0;
                                        break;
                                    }

                                    objSubStructure.SellPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].TotalBidQty);

                                    objSubStructure.SellPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, (long)objSubStructure.SellPricePoints[intIndex - 1].NoOfBid);

                                    objSubStructure.SellPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].Filler1);

                                    objSubStructure.SellPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].Filler2);
                                }

                            }
                            // Open interest comes from OIDataCollection, which OpenIntrestBCast
                            // fills. If no entry exists yet for this InstrumentCode, the three
                            // open-interest fields keep their defaults. So whether they are filled
                            // depends on an open-interest message for the instrument having been
                            // processed first.
                            OIDetail objOIDetail = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                            if (objOIDetail != null)
                            {
                                objSubStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                                objSubStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                                objSubStructure.OpenInterestChange = objOIDetail.OpenInterestChange;

                            }

                            // Time is built from the header fields without zero padding; for
                            // example, 9, 5 and 7 give "9:5:7". Every record in the same message
                            // gets the same Time.
                            objSubStructure.Time = Hour + ":" + Minute + ":" + Second;
                            // base.objSubStructure is replaced for every forwarded record, so
                            // after the loop it holds the last forwarded record.
                            base.objSubStructure = objSubStructure;

                            // If the global controller is null, the record is fully decoded but
                            // not forwarded anywhere.
                            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                            {
                                ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructure, typeof(DirectMarketPictureSpreadBCast));
                            }
                        }
                        else
                        {
                            // Without a script code, the record is parsed in the same order only
                            // to move the cursor to the next record. No open-interest lookup is
                            // done, nothing is forwarded, and base.objSubStructure is left
                            // unchanged.
                            objSubStructure.NoofTrades = BinaryFormatter.GetNativeUnsignedLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                            objSubStructure.Volume = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.Value = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.Trend = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                            objSubStructure.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 3);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                            objSubStructure.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 2);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                            // In this branch ReservedField9 is read as a SHORT and the cursor
                            // advances by a SHORT.
                            objSubStructure.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            objSubStructure.ReservedField10 = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                            // TimeStamp is set to 0, and the value read on the next line is
                            // discarded. Only the cursor moves past the LONGLONG.
                            objSubStructure.TimeStamp = 0;
                            BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                            objSubStructure.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                            objSubStructure.LastTradeQty = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");


                            objSubStructure.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                            intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                            // The compressed rates and quantities are decoded exactly as in the
                            // other branch, because the cursor must move past their variable
                            // widths to find where the price levels begin.
                            objSubStructure.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                            objSubStructure.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            objSubStructure.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                            // Both sides again get five fresh PricePoint objects, so the level
                            // loops below can write into them.
                            for (int intIndex = 0; intIndex < 5; intIndex++)
                            {
                                objSubStructure.BuyPricePoints[intIndex] = new PricePoint();
                                objSubStructure.SellPricePoints[intIndex] = new PricePoint();


                            }
                            for (int intIndex = 0; intIndex < objSubStructure.NoOfPricePoints; intIndex++)
                            {
                                if (intIndex == 0)
                                {
                                    objSubStructure.BuyPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                                    // In this branch a buy rate of 32766 is left as read rather
                                    // than reset to 0; the loop still stops reading buy levels.
                                    if (objSubStructure.BuyPricePoints[intIndex].BestBidRate == 32766)
                                    {
                                        break;
                                    }

                                    objSubStructure.BuyPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.BuyPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.BuyPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.BuyPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, (int)objSubStructure.LastTradeQty);
                                }
                                else
                                {
                                    objSubStructure.BuyPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].BestBidRate);

                                    if (objSubStructure.BuyPricePoints[intIndex].BestBidRate == 32766)
                                    {
                                        break;
                                    }

                                    objSubStructure.BuyPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].TotalBidQty);

                                    objSubStructure.BuyPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, (long)objSubStructure.BuyPricePoints[intIndex - 1].NoOfBid);

                                    objSubStructure.BuyPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].Filler1);

                                    objSubStructure.BuyPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.BuyPricePoints[intIndex - 1].Filler2);
                                }
                            }

                            // Sell levels are parsed only to advance the cursor, using the same
                            // order and bases as the forwarding branch.
                            for (int intIndex = 0; intIndex < objSubStructure.NoOfPricePoints; intIndex++)
                            {
                                if (intIndex == 0)
                                {
                                    objSubStructure.SellPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.LTP);

                                    // A sell rate of -32766 stops the sell levels and is kept as
                                    // read in this branch.
                                    if (objSubStructure.SellPricePoints[intIndex].BestBidRate == -32766)
                                    {
                                        break;
                                    }

                                    objSubStructure.SellPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.LastTradeQty);

                                    objSubStructure.SellPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, (int)objSubStructure.LastTradeQty);
                                }
                                else
                                {
                                    objSubStructure.SellPricePoints[intIndex].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].BestBidRate);

                                    if (objSubStructure.SellPricePoints[intIndex].BestBidRate == -32766)
                                    {
                                        break;
                                    }

                                    objSubStructure.SellPricePoints[intIndex].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].TotalBidQty);

                                    objSubStructure.SellPricePoints[intIndex].NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intCurrentPos, (long)objSubStructure.SellPricePoints[intIndex - 1].NoOfBid);

                                    objSubStructure.SellPricePoints[intIndex].Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].Filler1);

                                    objSubStructure.SellPricePoints[intIndex].Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPos, objSubStructure.SellPricePoints[intIndex - 1].Filler2);
                                }

                            }
                        }
                }
            }
            catch (Exception objException)
            {
                // Only the exception message is logged and nothing is rethrown, so the caller gets
                // no sign that part of the buffer was not processed.
                Global.WriteToLogFile("Error While Fill Message : " + objException.Message);

            }

        }

        /// <summary>
        /// Common script code getting from collection
        /// </summary>
        /// <param name="pintScriptCode"></param>
        /// <returns></returns>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            // Returns null when the global controller or its GetDataCollection is null, which
            // sends MessageProcess into the parse-only branch for that record. Otherwise the
            // lookup is passed to GetCommonScriptCodeWithoutTask for the given code.
            if(ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null && ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
            {
                return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }

            return null;
        }
    }
}
