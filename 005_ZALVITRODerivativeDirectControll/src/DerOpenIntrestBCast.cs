/*
 * Reads one open interest packet through a single running byte offset: first the fixed header,
 * then NoOfRecords fixed-size records. Each record's quantity, value and change are stored by
 * instrument id whether or not anyone subscribes. Only records whose instrument maps to a common
 * code are tagged with that code, source and market and raised on the derivative controller, one
 * at a time as they are decoded.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    /// <summary>
    /// Decodes the derivative open interest broadcast in the layout of the currency
    /// OpenIntrestBCast: each record is stored in OIDataCollection, where the market picture
    /// decoders read it, and records of subscribed instruments are sent to the controller.
    /// </summary>
    class DerOpenIntrestBCast : OpenIntrestBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Running offset: each field is read at it and then advanced by that field's size, so
            // reordering or dropping any line shifts every later field.
            int intCurrentPos = 0;
            try
            {
                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                // Read as a signed short, cast, and advanced by the "SHORT" size. The default
                // unchecked cast turns a wire value of -1 into 65535 rather than failing.
                ReserveField2 = (UInt16)DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Hours = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSecond = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // Zero or a negative count skips the loop entirely, so nothing is stored and
                // nothing is sent.
                NoOfRecords = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Cleared first, so that for a packet with no records the field ends null rather
                // than pointing at an earlier record. Otherwise it ends on the last record.
                stOpenInterestDetail = null;
                for (int intIntrumentNo = 0; intIntrumentNo < NoOfRecords; intIntrumentNo++)
                {
                    // A fresh object is made for each record, so a handler that keeps the one it
                    // received is not changed by the next iteration.
                    stOpenInterestDetail = new OpenInterestDetail();
                    stOpenInterestDetail.InstrumentId = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.OpenInterestQty = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    stOpenInterestDetail.OpenInterestValue = DerBinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    stOpenInterestDetail.OpenInterestChange = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.ReservedField = DerBinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 4);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 4);
                    stOpenInterestDetail.ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.ReservedField2 = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField4 = DerBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField5 = DerBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField6 = DerBinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 2);
                    intCurrentPos += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // Only the three figures are copied into a separate OIDetail and stored under
                    // the instrument id before the subscription check, so every record in the
                    // packet is stored even if it is never sent.
                    OIDetail oiDetail = new OIDetail();
                    oiDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    oiDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    oiDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, oiDetail);

                    // A null or empty result means the record is only stored and not sent. This
                    // includes the case where the controller or its collection is missing.
                    string strScriptCode = GetCommonScriptCode(stOpenInterestDetail.InstrumentId);
                    if (!string.IsNullOrEmpty(strScriptCode))
                    {
                        // The mapped value has four '^'-separated parts. For "1234^1^2^0" this
                        // gives CommonCode 1234, Source 1 and Market 2; the fourth part is not
                        // used here.
                        string[] strCommonCodeAndSourceAndMarket = strScriptCode.Split('^');
                        // With any other part count the record is still sent, but without the
                        // three fields set here.
                        if (strCommonCodeAndSourceAndMarket.Length == 4)
                        {
                            // A non-numeric part throws FormatException, which ends the whole
                            // packet in the catch below. Earlier records stay stored and sent.
                            stOpenInterestDetail.CommonCode = Convert.ToInt32(strCommonCodeAndSourceAndMarket[0]);
                            stOpenInterestDetail.Source = Convert.ToInt32(strCommonCodeAndSourceAndMarket[1]);
                            stOpenInterestDetail.Market = Convert.ToInt32(strCommonCodeAndSourceAndMarket[2]);
                        }
                        // When the static instance has not been created, the record stays stored
                        // but is not sent.
                        if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                        {
                            ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(stOpenInterestDetail, typeof(DerOpenIntrestBCast));
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // Any failure, including a short buffer, abandons the remaining records of this
                // packet and is only logged.
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + objException.Message);
            }
        }

        /// <summary>
        /// Looks up the mapping for an instrument id in the controller's subscription collection.
        /// It returns null when either the controller or the collection is not available.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
            {
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }
}
