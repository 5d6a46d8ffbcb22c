/*
 * Decodes a time broadcast packet of the currency feed into the fields of TimeBCastBase and tags
 * it with source 1 and market 4. MessageProcess walks the packet once from offset 0. It reads each
 * field at a running offset, then moves that offset on by the field's native size as
 * BinaryFormatter reports it, so each field's position depends on every field before it.
 * ProcessMessage in the currency controller creates one instance per packet, calls MessageProcess,
 * then passes the instance to sendData.
 */
using System;

namespace ZALVITROCurrencyDirectController
{
    class TimeBCast : DirectMessageController.TimeBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            { 
                // The running byte offset: reordering or dropping any read and its size step
                // shifts every later field.
                int counter = 0;
                // Set before any read, so a packet that fails part way still carries its source
                // and market.
                Source = 1; Market = 4;

                // Starts at offset 0, the same leading bytes ProcessMessage read to choose this
                // decoder.
                MessageType = BinaryFormatter.GetNativeLong (pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // Read as a short and cast to ushort, while the offset moves by the size named
                // USHORT.
                ReservedField2 = (ushort)BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = BinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                // Two characters are read as one string, and the offset moves by two CHAR sizes to
                // match.
                ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, counter, 2);
                counter += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

            }
            catch (Exception ex)
            {

                // Any exception is logged and swallowed, so the caller still gets a normal return;
                // fields read before the failure keep their new values.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
