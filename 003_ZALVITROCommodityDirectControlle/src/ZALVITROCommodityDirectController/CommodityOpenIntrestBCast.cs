/*
 * Decodes one commodity open interest broadcast, reading the header and then NoOfRecords
 * instrument records in wire order through CommodityBinaryFormatter, with intCurrentPos carrying
 * the read position from field to field. Each record's quantity, value and change are stored in
 * OIDataCollection under the instrument id for every record. Only afterwards is the instrument
 * looked up through the controller's data collection. The header fields and stOpenInterestDetail
 * are inherited state that each call overwrites.
 */
using System;
using DirectMessageController;

namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Decodes the commodity open interest broadcast in the layout of the currency
    /// OpenIntrestBCast: each record is stored in OIDataCollection, where the market picture
    /// decoders read it, and records of subscribed instruments are sent to the controller. A
    /// commodity common code has five parts, the fifth being the decimal locator.
    /// </summary>
    class CommodityOpenIntrestBCast : OpenIntrestBCastBase
    {
        /// <summary>
        /// Every read is followed by advancing intCurrentPos by the size the formatter reports for
        /// that type, so adding, dropping or reordering a read shifts every later field. An
        /// exception stops the rest of the message, but records already stored or sent stay done.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // The header starts at the first byte of the buffer, so the caller must pass the
            // message without any leading length or framing bytes.
            int intCurrentPos = 0;
            try
            {
                MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField2 = (UInt16)CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Hours = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // This count alone bounds the record loop; no check is made against the buffer
                // length, so a count larger than the data present throws inside the loop and lands
                // in the catch.
                NoOfRecords = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Cleared so that a message with zero records does not leave the previous
                // message's last record in the inherited field.
                stOpenInterestDetail = null;
                for (int intIntrumentNo = 0; intIntrumentNo < NoOfRecords; intIntrumentNo++)
                {
                    // Each record gets its own object, so the one handed to sendData is not
                    // overwritten by the next record's reads.
                    stOpenInterestDetail = new OpenInterestDetail();
                    stOpenInterestDetail.InstrumentId = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.OpenInterestQty = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    stOpenInterestDetail.OpenInterestValue = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    stOpenInterestDetail.OpenInterestChange = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    // The reserved fields are read only to keep the position aligned for the next
                    // record; none of them reaches OIDetail or the lookup.
                    stOpenInterestDetail.ReservedField = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 4);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 4);
                    stOpenInterestDetail.ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.ReservedField2 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField4 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField5 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField6 = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 2);
                    intCurrentPos += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // The store happens before the subscription lookup, so open interest is kept
                    // even for instruments that are never sent.
                    OIDetail oiDetail = new OIDetail();
                    oiDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    oiDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    oiDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, oiDetail);

                    // A null or empty code ends work on this record after the store; that also
                    // covers a missing controller or data collection.
                    string strScriptCode = GetCommonScriptCode(stOpenInterestDetail.InstrumentId);
                    if (!string.IsNullOrEmpty(strScriptCode))
                    {
                        string[] strCommonCodeAndSourceAndMarket = strScriptCode.Split('^');
                        // With any other part count, CommonCode, Source and Market keep their
                        // defaults but the record is still sent. Example: "101^1^2^0^2" gives
                        // CommonCode 101, Source 1 and Market 2. A non-numeric part makes
                        // Convert.ToInt32 throw, which skips all remaining records.
                        if (strCommonCodeAndSourceAndMarket.Length == 5)
                        {
                            stOpenInterestDetail.CommonCode = Convert.ToInt32(strCommonCodeAndSourceAndMarket[0]);
                            stOpenInterestDetail.Source = Convert.ToInt32(strCommonCodeAndSourceAndMarket[1]);
                            stOpenInterestDetail.Market = Convert.ToInt32(strCommonCodeAndSourceAndMarket[2]);
                        }
                        if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                        {
                            // The decoder's own type travels with the record, so the same sendData
                            // call can tell this message apart from other decoders' data.
                            ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(stOpenInterestDetail, typeof(CommodityOpenIntrestBCast));
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // Only the exception message is written, and Global drops it when no LogWriter is
                // attached.
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + objException.Message);
            }
        }

        /// <summary>
        /// Yields null when the controller or its data collection is absent; otherwise it returns
        /// whatever the collection maps to the instrument id.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null && ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection != null)
            {
                return ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }
}
