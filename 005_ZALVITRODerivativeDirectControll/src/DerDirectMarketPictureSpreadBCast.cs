/*
 * Decodes a binary market-picture spread broadcast into one
 * DirectMarketPictureBCastBase.SubStructure per record, and hands each usable record to the global
 * controller's sendData queue. MessageProcess walks the buffer with a single running offset,
 * intPointer. A fixed header supplies the time and NoOfRecs. Each record is then read field by
 * field, with later rates and quantities decoded by GetDecompressed* calls that move the offset
 * themselves. GetCommonScriptCode looks up a caret-separated common code per instrument. Only
 * records with a non-empty lookup result are enriched with open interest and sent; the rest are
 * still read in full so the offset lands on the next record.
 */
using DirectMessageController;
using System;
using System.Collections;
using System.Collections.Generic;

namespace ZALVITRODerivativeDirectController
{
    /// <summary>
    /// The header fields (MessageType, Hour, NoOfRecs and the rest) and objSubStructure are not
    /// declared here, so they come from DirectMarketPictureBCastBase; this class only fills them
    /// from the spread broadcast layout.
    /// </summary>
    class DerDirectMarketPictureSpreadBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Parses the whole buffer in one pass with intPointer as the only position state, so every
        /// field must be read in wire order. One missing or wrong size advance shifts every later
        /// field of the message, including all later records.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Declared outside the try, so it is the single running offset for the header and all
            // records.
            int intPointer = 0;
            try
            {
                //HEADER
                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                // Each fixed-width read is followed by adding GetNativeDataTypeSize for the same
                // type name, which leaves intPointer on the next field.
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // An unsigned short sits here in the header; it is skipped by advancing the offset
                // without storing a value.
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                // Hour, Minute and Second from the header are later joined into each record's
                // Time, so all records in one message share the same time.
                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Millisecond = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the record loop; a value of zero or below reads no records and
                // sends nothing.
                NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                //DATA
                DirectMarketPictureBCastBase.SubStructure objMarketPictureSubStructure = null;

                // A new substructure is created on each pass, so objects already handed to
                // sendData are not overwritten by later records.
                for (int i = 0; i < NoOfRecs; i++)
                {
                    objMarketPictureSubStructure = new DirectMarketPictureBCastBase.SubStructure();

                    // The instrument code is the key for both the common-code lookup and the
                    // open-interest lookup further down.
                    objMarketPictureSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    // This is null when the controller or its data collection is missing, which
                    // sends the record down the else branch.
                    string strCommonScriptCode = GetCommonScriptCode(objMarketPictureSubStructure.InstrumentCode);

                    // Only a non-empty common code leads to a record that is enriched and sent;
                    // the else branch only consumes the same bytes.
                    if (!string.IsNullOrEmpty(strCommonScriptCode))
                    {
                        // The code splits on '^'. For example "101^1^2^x" gives CommonCode 101,
                        // Source 1 and Market 2, and the fourth part is not used.
                        string[] strArray = strCommonScriptCode.Split('^');

                        // Any other part count leaves CommonCode, Source and Market at their
                        // defaults, but the record is still decoded and sent.
                        if (strArray.Length == 4)
                        {
                            // Convert.ToInt32 throws on non-numeric text. That exception reaches
                            // the catch at the end and stops every remaining record of this
                            // message.
                            objMarketPictureSubStructure.CommonCode = Convert.ToInt32(strArray[0].ToString());
                            objMarketPictureSubStructure.Source = Convert.ToInt32(strArray[1].ToString());
                            objMarketPictureSubStructure.Market = Convert.ToInt32(strArray[2].ToString());
                        }

                        // From here to LTP, the fields are fixed-width reads in the same pattern
                        // as the header.
                        objMarketPictureSubStructure.NoofTrades = DerBinaryFormatter.GetNativeUnsignedLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                        objMarketPictureSubStructure.Volume = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.Value = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // The four CHAR fields are read one byte-width each, in this order; the
                        // wire order must not change.
                        objMarketPictureSubStructure.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // The LTP time parts are single CHAR reads, unlike the SHORT header time
                        // fields.
                        objMarketPictureSubStructure.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // Three CHAR widths are read as one string, and the offset moves by three
                        // CHAR sizes to match.
                        objMarketPictureSubStructure.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, intPointer, 3);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        // This two-character value only moves the offset past its bytes, because
                        // the formatted timestamp below replaces it.
                        objMarketPictureSubStructure.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, intPointer, 2);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objMarketPictureSubStructure.ReservedField9 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.ReservedField10 = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // NoOfPricePoints is read here but used only later, as the level count for
                        // both the buy and the sell ladder.
                        objMarketPictureSubStructure.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.TimeStamp = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // This consumes no bytes. It overwrites ReservedField8 with TimeStamp
                        // converted by Global.ConvertNanoSecondsToDateTime and formatted as
                        // HH:mm:ss.ffffff, for example "09:15:02.123456".
                        objMarketPictureSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objMarketPictureSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");

                        // CloseRate is a plain LONG read and is not used as a base for any
                        // decoding.
                        objMarketPictureSubStructure.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objMarketPictureSubStructure.LastTradeQty = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // LTP and LastTradeQty are read uncompressed first because they are the
                        // base values passed into every decompression call that follows.
                        objMarketPictureSubStructure.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");


                        // Each GetDecompressed* call takes intPointer by ref and advances it
                        // itself, so no size is added here. The third argument is the base the
                        // value is decoded against: LTP for prices, LastTradeQty for quantities.
                        // Reordering these calls changes which bytes each field receives.
                        objMarketPictureSubStructure.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        // The quantity fields use the LongLong variant with LastTradeQty as the
                        // base, while the price fields use LTP.
                        objMarketPictureSubStructure.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);


                        // Both ladders get five fresh PricePoint entries before decoding. Levels
                        // that are never reached, because NoOfPricePoints is small or the loop
                        // breaks early, stay as default PricePoint objects instead of null.
                        for (int j = 0; j < 5; j++)
                        {
                            objMarketPictureSubStructure.BuyPricePoints[j] = new PricePoint();
                            objMarketPictureSubStructure.SellPricePoints[j] = new PricePoint();
                        }

                        // Buy levels are decoded in order. Level 0 is decoded against LTP or
                        // LastTradeQty, and each later level against the same field of the level
                        // before it, so the chain only works from level 0 upward.
                        for (int k = 0; k < objMarketPictureSubStructure.NoOfPricePoints; k++)
                        {
                            if (k == 0)
                            {

                                objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);

                                // A decoded best rate of exactly 32766 ends the buy side. The rate
                                // is stored as 0 and the loop stops, that level's quantity fields
                                // are not read, and the next read is the sell side's first level.
                                if (objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate == 32766)
                                {
                                    objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = 0;
                                    break;
                                }
                                // These four quantity fields of level 0 all take LastTradeQty as
                                // their base; Filler2 takes it narrowed to int.
                                objMarketPictureSubStructure.BuyPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, (int)objMarketPictureSubStructure.LastTradeQty);

                            }
                            else
                            {
                                // For example, with k = 2 the rate is decoded against level 1's
                                // rate, which was itself decoded against level 0's rate and so
                                // against LTP.
                                objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].BestBidRate);
                                if (objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate == 32766)
                                {
                                    objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = 0;
                                    break;
                                }
                                objMarketPictureSubStructure.BuyPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].TotalBidQty);
                                // NoOfBid is widened to long so it can serve as the base for the
                                // next level's NoOfBid.
                                objMarketPictureSubStructure.BuyPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, (long)objMarketPictureSubStructure.BuyPricePoints[k - 1].NoOfBid);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].Filler1);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].Filler2);

                            }
                        }




                        // The sell ladder follows the buy ladder in the buffer and reuses
                        // PricePoint's BestBidRate, TotalBidQty and NoOfBid fields for its own
                        // values.
                        for (int k = 0; k < objMarketPictureSubStructure.NoOfPricePoints; k++)
                        {
                            if (k == 0)
                            {

                                objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);

                                // The sell side's end marker is -32766, the negative of the buy
                                // side's; it is likewise stored as 0 and stops the loop.
                                if (objMarketPictureSubStructure.SellPricePoints[k].BestBidRate == -32766)
                                {
                                    objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = 0;
                                    break;
                                }
                                objMarketPictureSubStructure.SellPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, (int)objMarketPictureSubStructure.LastTradeQty);

                            }
                            else
                            {
                                // As on the buy side, each later sell level is decoded against the
                                // previous sell level, not against the buy ladder.
                                objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].BestBidRate);
                                if (objMarketPictureSubStructure.SellPricePoints[k].BestBidRate == -32766)
                                {
                                    objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = 0;
                                    break;
                                }
                                objMarketPictureSubStructure.SellPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].TotalBidQty);
                                objMarketPictureSubStructure.SellPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, (long)objMarketPictureSubStructure.SellPricePoints[k - 1].NoOfBid);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].Filler1);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].Filler2);

                            }
                        }


                        // Open interest comes from a separate collection keyed by the LONGLONG
                        // instrument code rather than from this message.
                        OIDetail objOIDetail = (OIDataCollection.GetValueFromCollection(objMarketPictureSubStructure.InstrumentCode));

                        // When no entry exists, the three open-interest fields keep their defaults
                        // and the record is still sent.
                        if (objOIDetail != null)
                        {
                            objMarketPictureSubStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                            objMarketPictureSubStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                            objMarketPictureSubStructure.OpenInterestChange = objOIDetail.OpenInterestChange;
                        }

                        // The parts are not zero-padded, so hour 9, minute 5, second 7 gives
                        // "9:5:7".
                        objMarketPictureSubStructure.Time = Hour + ":" + Minute + ":" + Second;

                        // objSubStructure on the base ends up holding the last record sent from
                        // this message.
                        objSubStructure = objMarketPictureSubStructure;

                        //Write On Thread Queue
                        if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                        {
                            // Sending needs the global controller instance. Without it the record
                            // is decoded and then dropped, and the loop goes on to the next
                            // record.
                            ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(objMarketPictureSubStructure, typeof(DerDirectMarketPictureSpreadBCast));
                        }
                    }
                    else
                    {
                        // With no common code, the record is decoded with exactly the same layout
                        // only so that intPointer reaches the start of the next record. It is
                        // never enriched, stored in objSubStructure or sent.
                        objMarketPictureSubStructure.NoofTrades = DerBinaryFormatter.GetNativeUnsignedLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");

                        objMarketPictureSubStructure.Volume = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.Value = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objMarketPictureSubStructure.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, intPointer, 3);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        objMarketPictureSubStructure.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, intPointer, 2);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objMarketPictureSubStructure.ReservedField9 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.ReservedField10 = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objMarketPictureSubStructure.TimeStamp = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objMarketPictureSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");

                        objMarketPictureSubStructure.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objMarketPictureSubStructure.LastTradeQty = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objMarketPictureSubStructure.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                        intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");


                        // The decompressed block must match the sent branch call for call, or the
                        // offset for every following record drifts.
                        objMarketPictureSubStructure.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                        objMarketPictureSubStructure.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);
                        objMarketPictureSubStructure.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);


                        // The ladders are rebuilt here as well, because the level-to-level
                        // chaining reads fields of earlier PricePoint entries.
                        for (int j = 0; j < 5; j++)
                        {
                            objMarketPictureSubStructure.BuyPricePoints[j] = new PricePoint();
                            objMarketPictureSubStructure.SellPricePoints[j] = new PricePoint();
                        }

                        // The same end markers, 32766 for buy and -32766 for sell, stop reading at
                        // the same points as in the sent branch, which keeps the offset in step.
                        for (int k = 0; k < objMarketPictureSubStructure.NoOfPricePoints; k++)
                        {
                            if (k == 0)
                            {

                                objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);

                                if (objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate == 32766)
                                {
                                    break;
                                }
                                objMarketPictureSubStructure.BuyPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, (int)objMarketPictureSubStructure.LastTradeQty);

                            }
                            else
                            {
                                objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].BestBidRate);
                                if (objMarketPictureSubStructure.BuyPricePoints[k].BestBidRate == 32766)
                                {
                                    break;
                                }
                                objMarketPictureSubStructure.BuyPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].TotalBidQty);
                                objMarketPictureSubStructure.BuyPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, (long)objMarketPictureSubStructure.BuyPricePoints[k - 1].NoOfBid);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].Filler1);
                                objMarketPictureSubStructure.BuyPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.BuyPricePoints[k - 1].Filler2);

                            }
                        }




                        // The sell ladder is read after the buy ladder here too, ending the byte
                        // consumption for this record.
                        for (int k = 0; k < objMarketPictureSubStructure.NoOfPricePoints; k++)
                        {
                            if (k == 0)
                            {

                                objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LTP);

                                if (objMarketPictureSubStructure.SellPricePoints[k].BestBidRate == -32766)
                                {
                                    break;
                                }
                                objMarketPictureSubStructure.SellPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.LastTradeQty);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, (int)objMarketPictureSubStructure.LastTradeQty);

                            }
                            else
                            {
                                objMarketPictureSubStructure.SellPricePoints[k].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].BestBidRate);
                                if (objMarketPictureSubStructure.SellPricePoints[k].BestBidRate == -32766)
                                {
                                    break;
                                }
                                objMarketPictureSubStructure.SellPricePoints[k].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].TotalBidQty);
                                objMarketPictureSubStructure.SellPricePoints[k].NoOfBid = DerBinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref intPointer, (long)objMarketPictureSubStructure.SellPricePoints[k - 1].NoOfBid);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].Filler1);
                                objMarketPictureSubStructure.SellPricePoints[k].Filler2 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intPointer, objMarketPictureSubStructure.SellPricePoints[k - 1].Filler2);

                            }
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                // Only the exception message is logged. Records already passed to sendData stay
                // sent, and every remaining record of the message is skipped.
                Global.WriteToLogFile("Error While Fill Message : " + exp.Message);
            }
        }

        /// <summary>
        /// Returns the controller data collection's common-code string for an instrument, or null
        /// when the controller or its collection is not set. The caller expects that string as
        /// caret-separated parts.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
            {
                return (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode));
            }

            return null;
        }
    }
}
