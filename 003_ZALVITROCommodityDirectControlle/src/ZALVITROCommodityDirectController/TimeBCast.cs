/*
 * Decodes the commodity time broadcast into the fields of TimeBCastBase, reading each one in turn
 * and moving a running offset on by the native size of its type.
 * ZALVITROCommodityDirectController.ProcessMessage makes one for each TimeBcast packet, calls
 * MessageProcess, then passes the object on through sendData. A decoding error is only logged, so
 * the fields read before it keep their values.
 */
using System;

namespace ZALVITROCommodityDirectController
{
    class TimeBCast : DirectMessageController.TimeBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            { 
                int counter = 0;
                // Set before any read, so a packet that fails partway still carries them.
                Source = 1; Market = 3;

                // Each field's offset is the sum of the sizes read before it, so adding, removing
                // or reordering a read shifts every later field.
                MessageType = CommodityBinaryFormatter.GetNativeLong (pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = CommodityBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                // The raw short is cast to ushort, so a negative value wraps, e.g. -1 becomes
                // 65535.
                ReservedField2 = (ushort)CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("USHORT");

                // Hour, Minute, Second and MilliSecond are the broadcast time that reaches
                // onMessageReceive.
                Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, counter);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                // Two characters are read as one string.
                ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, counter, 2);
                counter += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

            }
            catch (Exception ex)
            {

                // The exception stops here, so ProcessMessage still hands the partly filled object
                // to sendData.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
