/*
 * Decodes an open-interest broadcast into a header and per-instrument records. The quantity, value
 * and change of each record are filed into OIDataCollection, keyed by instrument id, instead of
 * being raised through the controller's message event. The cursor starts at zero and is advanced
 * after each read by the native size of the type read, so the read order has to match the wire
 * layout field for field. The controller sends both message codes 1949 and 2015 here. An exception
 * stops decoding and is logged; records already added to the collection remain.
 */
using System;
using DirectMessageController;

namespace ZALVITRODirectController
{
    class OpenIntrestBCast : OpenIntrestBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int lint16Position = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField1 = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // The slot is read as a signed SHORT and then cast. In C#'s default unchecked
                // context a wire value of -1 becomes 65535, and the cursor advances by the SHORT
                // size.
                ReserveField2 = (ushort)BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Hours = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSecond = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField3 = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField4 = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Loop bound for the records below; zero or a negative value skips them all.
                NoOfRecords = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Cleared first so that after a zero-record message the field is null instead of
                // holding a detail from an earlier call. Otherwise it ends up holding the last
                // record.
                stOpenInterestDetail = null;
                for (int i = 0; i < this.NoOfRecords; i++)
                {
                    stOpenInterestDetail = new OpenInterestDetail();

                    stOpenInterestDetail.InstrumentId = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Quantity and value are LONGLONG reads and advance by that size, which is
                    // wider than the LONG fields around them.
                    stOpenInterestDetail.OpenInterestQty = BinaryFormatter.GetNativeLongLong(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    stOpenInterestDetail.OpenInterestValue = BinaryFormatter.GetNativeLongLong(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    stOpenInterestDetail.OpenInterestChange = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Fixed-width text. The read length and the CHAR count passed to the size call
                    // are both 4 and must stay equal, or every later field shifts.
                    stOpenInterestDetail.ReservedField = BinaryFormatter.GetNativeString(pobjBytes, lint16Position, 4);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)4);

                    stOpenInterestDetail.ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField4 = BinaryFormatter.GetNativeChar(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, lint16Position);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Second fixed-width text, 2 chars long. It closes the record, so the cursor
                    // now points at the next record's instrument id.
                    stOpenInterestDetail.ReservedField6 = BinaryFormatter.GetNativeString(pobjBytes, lint16Position, 2);
                    lint16Position += BinaryFormatter.GetNativeDataTypeSize("CHAR", (short)2);

                    // Only three decoded values are copied into the stored OIDetail; the reserved
                    // fields are read just to move the cursor.
                    OIDetail objOIDetail = new OIDetail();
                    objOIDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    objOIDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    objOIDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                    // Each record is added under its instrument id as soon as it is decoded. How a
                    // repeated id is handled rests with AddValueInCollection.
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId,objOIDetail);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + ex.Message);
            }
        }
        
    }


}
