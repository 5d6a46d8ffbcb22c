/*
 * Decodes an open/close price broadcast and forwards each record to the global controller.
 * MessageProcess reads a fixed header that gives the time and NoOfRecs, using one running offset.
 * It then reads NoOfRecs fixed-size records of instrument code, price and four CHAR flags, and
 * hands each one to sendData. Any exception is logged and ends processing of the message.
 */
using DirectMessageController;
using System;

namespace ZALVITRODerivativeDirectController
{
    class DerOpenClosePriceBCast : OpenClosePriceBCastBase
    {
        /// <summary>
        /// Every field is read at intPointer and followed by adding its type's size, so the reads
        /// must keep wire order for the offset to stay correct.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int intPointer = 0;

                #region MessageHeader

                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // Unlike the spread decoder, this header stores the unsigned short after the three
                // LONGs instead of skipping it.
                ReservedField2 = DerBinaryFormatter.GetNativeUnsignedShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs sets the record count; zero or below means nothing is read after the
                // header and nothing is sent.
                NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, intPointer);
                intPointer += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                #endregion

                #region MessageBody

                for (int i = 0; i < NoOfRecs; i++)
                {
                    // A new substructure per record keeps already-sent objects from being
                    // overwritten; this local shadows the inherited objSubStructure field.
                    DirectMessageController.OpenClosePriceBCastBase.SubStructure objSubStructure = new DirectMessageController.OpenClosePriceBCastBase.SubStructure();

                    // The instrument code here is read as a LONG, not as the LONGLONG used by the
                    // market-picture decoder.
                    objSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Price = DerBinaryFormatter.GetNativeLong(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.ReservedField5 = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Traded = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField6 = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, intPointer);
                    intPointer += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // The inherited field is set to the current record, so after the loop it holds
                    // the last record of the message.
                    this.objSubStructure = objSubStructure;

                    //Write On Thread Queue
                    if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                    {
                        // Records are only forwarded when the global controller instance exists;
                        // otherwise they are parsed and dropped.
                        ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(objSubStructure, typeof(DerOpenClosePriceBCast));
                    }
                }

                #endregion
            }
            catch (Exception exp)
            {
                // Records sent before the failure stay sent, and the rest of the message is
                // skipped.
                Global.WriteToLogFile("Error In OpenClosePriceBCast MessageProcess : " + exp.Message);
            }
        }
    }
}
