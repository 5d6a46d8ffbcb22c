/*
 * Decodes an open/close price broadcast packet into header fields and a run of per-instrument
 * records, and pushes each record to subscribers as soon as it is built. One cursor walks the byte
 * array from offset zero. After every read it is advanced by the native size of the type just
 * read, so the order of the statements is the wire layout. Each record is stored in
 * objSubStructure and handed to the controller singleton's sendData, tagged with
 * typeof(OpenClosePriceBCast). Any exception ends decoding and is logged; header fields and
 * records already sent stay as they were.
 */
using System;
using DirectMessageController;

namespace ZALVITRODirectController
{
    class OpenClosePriceBCast : OpenClosePriceBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int intPosition = 0;
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // This slot is read as an unsigned short and the cursor moves by the USHORT size,
                // while the sibling parsers read it as SHORT. The read and the size call must stay
                // paired so that the cursor lands on Hour.
                ReservedField2 = BinaryFormatter.GetNativeUnsignedShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs bounds the loop below. Zero or a negative value skips it, so no record
                // is sent and objSubStructure keeps its earlier value.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                for (int iCnt = 0; iCnt < this.NoOfRecs; iCnt++)
                {
                    var objSubStructure = new SubStructure();
                    objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Price = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Traded = BinaryFormatter.GetNativeChar(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField6 = BinaryFormatter.GetNativeChar(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Overwritten for each record, so after the loop it holds the last record
                    // decoded.
                    this.objSubStructure = objSubStructure;

                    // Without a controller instance the record is decoded but not delivered, and
                    // decoding still goes on to the next record.
                    if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                    {
                        ZALVITRODirectController.gobjZALVITRODirectController.sendData(objSubStructure, typeof(OpenClosePriceBCast));
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the exception message is logged. Records sent before the failure stay
                // delivered; the records after it are never decoded.
                Global.WriteToLogFile("Error In OpenClosePriceBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
