/*
 * Reads one reference rate packet by walking a single byte offset through the fixed header and
 * then through each record. Every record becomes a separate event on the currency controller, and
 * the header time is copied into each one as text. Records go out one at a time while decoding
 * continues, so a failure part way through leaves the earlier records already delivered.
 */
using System;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    /// <summary>
    /// Decodes the RBI reference rate broadcast: the common header, then NoOfRecs records of
    /// asset id, rate, two reserved shorts, an 11-character date and a reserved character. Each
    /// record is sent to the controller with the header time.
    /// </summary>
    class RBIReferenceRateBCast : RBIReferenceRateBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int intStartIndex = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                // This field uses the unsigned reader and advances by the "UNSIGNEDSHORT" size
                // key. The key must name the same width the reader consumes, or every later offset
                // shifts.
                ReservedField2 = BinaryFormatter.GetNativeUnsignedShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Seconds = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSeconds = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // The record count is a signed short, so zero or a negative value skips the loop
                // and the packet produces no events at all.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                for (int intRecordCount = 0; intRecordCount < NoOfRecs; intRecordCount++)
                {
                    SubStructure objRecord = new SubStructure();
                    objRecord.UnderlyingAssetID = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objRecord.RBIRate = BinaryFormatter.GetNativeLong(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objRecord.ReservedField1 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objRecord.Date = BinaryFormatter.GetNativeString(pobjBytes, intStartIndex, 11);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 11);
                    objRecord.ReservedField3 = BinaryFormatter.GetNativeChar(pobjBytes, intStartIndex);
                    intStartIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // Built from the header, not the record, so all records of one packet share
                    // the same time. There is no padding and no milliseconds: Hour 9, Minute 5 and
                    // Seconds 3 give "9:5:3".
                    objRecord.Time = Hour + ":" + Minute + ":" + Seconds;

                    // Overwritten on each pass, so after the loop it holds only the last record.
                    objSubStructure = objRecord;
                    // The static instance is set only by GetInstance, and without it the record is
                    // decoded but dropped. sendData raises the event on this thread, so handlers
                    // run before the next record is read.
                    if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                    {
                        ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objRecord, typeof(RBIReferenceRateBCast));
                    }
                }
            }
            catch (Exception ex)
            {
                // A short buffer or a bad field ends the loop here. Records already sent stay
                // sent, and the rest of the packet is lost.
                Global.WriteToLogFile("Error while RBIReferenceRateBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
