/*
 * Decodes a Sensex future broadcast: a short header of message type, sequence number and record
 * count, followed by fixed-size series records. A cursor advanced by the native size of each type
 * read keeps the reads aligned with the wire layout. Each record is kept in objSensexFutureDetail
 * and raised through the controller's sendData, tagged with typeof(SensexFutureBcast). A failure
 * is logged and ends decoding.
 */
using System;
using DirectMessageController;

namespace ZALVITRODirectController
{
    class SensexFutureBcast : SensexFutureBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int intPosition = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                SequenceNo = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // The header has no timestamp, so the records start right after this count. Zero
                // or a negative value skips the loop.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intPosition);
                intPosition += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                SensexFutureDetail objSensexFutureDetail = null;
                for (int iCnt = 0; iCnt < this.NoOfRecs; iCnt++)
                {
                    objSensexFutureDetail = new SensexFutureDetail();

                    objSensexFutureDetail.SeriesId = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSensexFutureDetail.LastTradedValue = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSensexFutureDetail.Difference = BinaryFormatter.GetNativeLong(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Twenty-character product code. The read length and the CHAR count in the
                    // size call must match so that Flag is read at the right offset.
                    objSensexFutureDetail.ProductCode = BinaryFormatter.GetNativeString(pobjBytes, intPosition, 20);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)20);

                    objSensexFutureDetail.Flag = BinaryFormatter.GetNativeChar(pobjBytes, intPosition);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // The three-character filler ends the record and moves the cursor to the next
                    // SeriesId.
                    objSensexFutureDetail.Filler = BinaryFormatter.GetNativeString(pobjBytes, intPosition, 3);
                    intPosition += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)3);

                    this.objSensexFutureDetail = objSensexFutureDetail;

                    if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                    {
                        ZALVITRODirectController.gobjZALVITRODirectController.sendData(objSensexFutureDetail, typeof(SensexFutureBcast));
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while SensexFutureBcast MessageProcess : " + ex.Message);
            }
        }
    }
}
