/*
 * Decodes a Sensex index broadcast: a fixed header carrying a timestamp and a record count, then
 * that many index records. Each record is pushed to subscribers through the controller's sendData,
 * tagged with typeof(SensexBroadCast). One cursor moves through the byte array and is advanced
 * after each read by the native size of the type read, so the statements must follow the wire
 * layout exactly. The header time is copied into every record as text, and each record's id gets a
 * fixed prefix. The controller routes message codes 2011 and 2012 here.
 */
using System;
using DirectMessageController;

namespace ZALVITRODirectController
{
    class SensexBroadCast : SensexBCastBase
    {
        public override void MessageProcess(byte[] pobjByte)
        {
            int lint16Position = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = (ushort)BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // TradingSession sits in the header slot where the open/close price parser reads
                // ReservedField4. Moving this read shifts NoOfRecs.
                TradingSession = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Number of records that follow; zero or a negative value means nothing is sent.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                SubStructure objSubStructure = null;
                for (int iCnt = 0; iCnt < this.NoOfRecs; iCnt++)
                {
                    objSubStructure = new SubStructure();

                    // Built from header values without padding, so Hour 9, Minute 5, Seconds 3 and
                    // MiliSeconds 40 give 9:5:3.40. Every record of one message gets the same
                    // text.
                    objSubStructure.Time = this.Hour + ":" + this.Minute + ":" + this.Seconds + "." + this.MiliSeconds ;
                    
                    objSubStructure.IndexCode = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.IndexHigh = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.IndexLow = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.IndexOpen = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.IndexClose = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.IndexValue = BinaryFormatter.GetNativeLong(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Seven characters are read and the cursor moves seven CHAR widths. The
                    // literal prefix with its trailing space is joined in front, so a read value X
                    // becomes "S&P ZALVITRO X".
                    objSubStructure.IndexId = "S&P ZALVITRO " + BinaryFormatter.GetNativeString(pobjByte, lint16Position, 7);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)7);

                    objSubStructure.ReservedField1 = BinaryFormatter.GetNativeChar(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField2 = BinaryFormatter.GetNativeChar(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField3 = BinaryFormatter.GetNativeChar(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Two-character text read as a string; its length of 2 must match the CHAR
                    // count in the size call.
                    objSubStructure.ReservedField4 = BinaryFormatter.GetNativeString(pobjByte, lint16Position, 2);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)2);

                    objSubStructure.ReservedField5 = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    // Last field of the record; after it the cursor sits at the next record's
                    // IndexCode.
                    objSubStructure.ReservedField6 = BinaryFormatter.GetNativeShort(pobjByte, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    // Kept as the most recent record, so after the loop it holds the last one
                    // decoded.
                    this.objSubStructure = objSubStructure;

                    // Delivery needs the singleton; without it, records are decoded and then
                    // dropped.
                    if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                    {
                        ZALVITRODirectController.gobjZALVITRODirectController.sendData(objSubStructure, typeof(SensexBroadCast));
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception ends decoding; records already sent are not recalled.
                Global.WriteToLogFile("Error In SensexBroadcast MessageProcess : " + ex.Message);
            }
        }

        /// <summary>
        /// Looks up an index id string for a numeric id through the controller's DataCollection. It
        /// returns null when there is no controller instance.
        /// </summary>
        private string CheckIndexCode(long plngIndexID)
        {
            if (ZALVITRODirectController.gobjZALVITRODirectController != null 
                && ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection != null)
            {
                return ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection.GetIndexIDWithoutTask(plngIndexID);
            }
            else
            {
                return null;
            }
            
        }
    }
}
