/*
 * Decodes a binary time broadcast into the inherited fields of TimeBCastBase. MessageProcess reads
 * a fixed sequence of longs, shorts, chars and a two-character string, advancing a local byte
 * offset after each read, and has no other effect.
 */
using System;

namespace ZALVITRODerivativeDirectController
{
    class TimeBCast : DirectMessageController.TimeBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            { 
                int counter = 0;
                // Source and Market are set before any parsing, so they hold 1 and 2 even when a
                // later read fails.
                Source = 1; Market = 2;

                MessageType = DerBinaryFormatter.GetNativeLong (pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // Read with the signed-short reader and cast to ushort; the offset then advances
                // by the size returned for "USHORT".
                ReservedField2 = (ushort)DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                // Two characters are read as one string, and the offset moves by two CHAR sizes.
                ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, counter, 2);
                counter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

            }
            catch (Exception ex)
            {

                // A failed read is logged with its message only. Fields decoded before the failure
                // keep their new values, and later fields stay unchanged.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
