/*
 * Decodes one equity market picture packet and forwards its records to the equity controller. A
 * single byte offset runs from the fixed header through NoOfRecs packed records. Each record's
 * fixed fields come first, then its compressed summary prices and quantities, then its buy and
 * sell depth. Each record is then matched to a common code through the controller's DataCollection
 * and enriched with open interest from OIDataCollection. Nothing is looked up or sent while
 * ZALVITRODirectController.gobjZALVITRODirectController is null, though every record is still
 * decoded. ODDLotMarketPictureBCast reuses all of this unchanged.
 */
using System;
using DirectMessageController;

namespace ZALVITRODirectController
{
    /// <summary>
    /// Decodes an equity market picture broadcast (codes 2020 and 2035) in the layout of its
    /// currency sibling: the common header, then NoOfRecs instrument records, each with its
    /// compressed prices and depth. Every record whose instrument a client subscribed to is sent
    /// to the controller.
    /// </summary>
    class DirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Each field sits at the sum of the sizes before it, so every read must be followed by
            // its own advance, in wire order.
            int intStartIndex = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                // This unsigned short is skipped without being stored, but the offset still has to
                // move past it so that Hour is read from the right bytes.
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // A zero or negative count leaves the record loop unrun, so the packet yields
                // nothing.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Records are packed back to back and their compressed parts vary in length, so a
                // record's start is known only after the one before it is fully read.
                for (int intRecordCount = 0; intRecordCount < NoOfRecs; intRecordCount++)
                {
                    // A fresh record per pass keeps records already sent from being changed by
                    // later passes.
                    SubStructure objRecord = new SubStructure();
                    objRecord.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objRecord.NoofTrades = BinaryFormatter.GetNativeUnsignedLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDLONG");
                    objRecord.Volume = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objRecord.Value = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // These one-byte fields advance the offset with a postfix increment rather
                    // than a size lookup.
                    objRecord.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.Trend = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    objRecord.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex++);
                    // The offset advances by three CHAR widths to match the length passed to
                    // GetNativeString, and the next field does the same with two.
                    objRecord.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intStartIndex, 3);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                    objRecord.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intStartIndex, 2);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                    objRecord.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.ReservedField10 = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // NoOfPricePoints is stored here but used only after the compressed fields, to
                    // set up the depth entries.
                    objRecord.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objRecord.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objRecord.LastTradeQty = BinaryFormatter.GetNativeLongLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    objRecord.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    // LTP and LastTradeQty must be read before any compressed field, because they
                    // are the bases those fields are rebuilt from.
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // Prices are two-byte deltas from LTP and quantities from LastTradeQty, in
                    // wire order.
                    objRecord.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objRecord.LastTradeQty);
                    objRecord.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objRecord.LastTradeQty);
                    objRecord.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref intStartIndex, objRecord.LastTradeQty);
                    objRecord.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);
                    objRecord.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intStartIndex, objRecord.LTP);

                    // ReadPricePoints fills existing PricePoint objects rather than creating them,
                    // so these entries must exist before it runs.
                    for (int j = 0; j < objRecord.NoOfPricePoints; j++)
                    {
                        objRecord.BuyPricePoints[j] = new PricePoint();
                        objRecord.SellPricePoints[j] = new PricePoint();
                    }
                    // The buy side ends on 32766, the sell side on -32766.
                    ReadPricePoints(pobjBytes, ref intStartIndex, objRecord, objRecord.BuyPricePoints, 32766);
                    // The sell side begins wherever reading of the buy side stopped, so these two
                    // calls must stay in this order.
                    ReadPricePoints(pobjBytes, ref intStartIndex, objRecord, objRecord.SellPricePoints, -32766);

                    // A record with no common code is not sent, but its bytes have already been
                    // consumed, so the next record still decodes at the right offset.
                    string strCommonScriptCode = GetCommonScriptCode(objRecord.InstrumentCode);
                    if (!string.IsNullOrEmpty(strCommonScriptCode))
                    {
                        // With four parts such as "500^1^1^X", CommonCode becomes 500, Source 1
                        // and Market 1, and the fourth part is ignored. Any other part count
                        // leaves those fields at their defaults, and the record is still sent.
                        string[] strCommonArray = strCommonScriptCode.Split('^');
                        if (strCommonArray.Length == 4)
                        {
                            // A non-numeric part throws here, and the outer catch then drops this
                            // record and every later one in the packet.
                            objRecord.CommonCode = Convert.ToInt32(strCommonArray[0]);
                            objRecord.Source = Convert.ToInt32(strCommonArray[1]);
                            objRecord.Market = Convert.ToInt32(strCommonArray[2]);
                        }
                        // Open interest is looked up by the instrument code, and without an entry
                        // the three open-interest fields keep their defaults.
                        OIDetail objOI = OIDataCollection.GetValueFromCollection(objRecord.InstrumentCode);
                        if (objOI != null)
                        {
                            objRecord.OpenInterestQty = objOI.OpenInterestQty;
                            objRecord.OpenInterestValue = objOI.OpenInterestValue;
                            objRecord.OpenInterestChange = objOI.OpenInterestChange;
                        }
                        // The time comes from the packet header, so every record of one packet
                        // gets the same value. It is not zero-padded, so 9, 5 and 3 give "9:5:3".
                        objRecord.Time = Hour + ":" + Minute + ":" + Second;

                        // objSubStructure ends up holding the last record sent from this packet.
                        this.objSubStructure = objRecord;
                        if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                        {
                            // Sent under the decoder's own type, so odd-lot pictures keep theirs.
                            ZALVITRODirectController.gobjZALVITRODirectController.sendData(objRecord, GetType());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // One failure ends the whole packet: records already sent stay sent, and the rest
                // are lost.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Reads one side of the depth: the first level against LTP and LastTradeQty, each later
        /// level against the level before it. A rate equal to pintEndMarker ends the side; it is
        /// stored as 0 and no more of that side is read.
        /// </summary>
        private static void ReadPricePoints(byte[] pobjBytes, ref int pintStartIndex, SubStructure pobjRecord, PricePoint[] pobjPoints, int pintEndMarker)
        {
            // The array length caps the levels read when a side carries no end marker.
            for (int intLevel = 0; intLevel < pobjPoints.Length; intLevel++)
            {
                // The base chains level to level: with LTP 1000 and a first bid that decodes to
                // 995, the second bid is rebuilt from 995, not from 1000.
                PricePoint objPrevious = intLevel == 0 ? null : pobjPoints[intLevel - 1];
                PricePoint objPoint = pobjPoints[intLevel];
                objPoint.BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintStartIndex, objPrevious == null ? pobjRecord.LTP : objPrevious.BestBidRate);
                // The marker is compared after decompression, so it is the rebuilt value, not the
                // raw delta, that ends the side.
                if (objPoint.BestBidRate == pintEndMarker)
                {
                    // Only the rate is cleared. The level's other fields, and every later level,
                    // keep the values they had before this read.
                    objPoint.BestBidRate = 0;
                    break;
                }
                objPoint.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref pintStartIndex, objPrevious == null ? pobjRecord.LastTradeQty : objPrevious.TotalBidQty);
                // As with the other fields, NoOfBid's base is the same field of the previous
                // level, or LastTradeQty on the first level.
                objPoint.NoOfBid = BinaryFormatter.GetDecompressedNativeUnsignedShortLongLong(pobjBytes, ref pintStartIndex, objPrevious == null ? pobjRecord.LastTradeQty : (long)objPrevious.NoOfBid);
                objPoint.Filler1 = BinaryFormatter.GetDecompressedNativeShortLongLong(pobjBytes, ref pintStartIndex, objPrevious == null ? pobjRecord.LastTradeQty : objPrevious.Filler1);
                objPoint.Filler2 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintStartIndex, objPrevious == null ? (int)pobjRecord.LastTradeQty : objPrevious.Filler2);
            }
        }

        /// <summary>
        /// A null or empty result makes the caller skip the record, whether the cause is no
        /// subscription or no controller yet.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODirectController.gobjZALVITRODirectController != null && ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection != null)
            {
                return ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }

    /// <summary>
    /// The odd-lot market picture (code 2026) has the regular picture's layout; the relay sends it
    /// to the same subscribers in the same format.
    /// </summary>
    class ODDLotMarketPictureBCast : DirectMarketPictureBCast
    {
    }
}
