/*
 * Converts raw message bytes into .NET values: single bytes as chars or shorts, fixed-length text
 * with control characters dropped, and 2-, 4- and 8-byte integers. Multi-byte integers are
 * byte-reversed inside the caller's array first when the three shared flags show the sender's byte
 * order differs from this machine's. Callers step their own offset with the size lookup, which
 * maps type names such as "LONG" to widths. The decompression readers instead advance a ref offset
 * themselves. They decode a 2-byte code that is either an escape before a full-width value, a
 * marker returned as is, or a delta added to a caller-supplied base.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ZALVITROCurrencyDirectController
{
    static class BinaryFormatter
    {
        /// <summary>
        /// Nothing in this class assigns it, so it starts as false. The readers compare it with
        /// IS_SenderLittleEndian, and only a mismatch triggers reversal.
        /// </summary>
        public static bool IS_CurrentMachineLittleEndian;
        /// <summary>
        /// Master switch for reversal: when false, every reader takes bytes in machine order
        /// whatever the two endianness flags say.
        /// </summary>
        public static bool IS_TwiddlingRequired = true;
        /// <summary>
        /// Byte order of incoming data; the readers compare it with IS_CurrentMachineLittleEndian
        /// to decide whether multi-byte fields are reversed.
        /// </summary>
        public static bool IS_SenderLittleEndian = true;

        /// <summary>
        /// Function to get native <Char> value from a Byte[] 
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static char GetNativeChar(byte[] pobjByte, int pintStartIndex)
        {
            // Convert.ToChar maps the byte to the character with the same code, so 0x41 gives 'A';
            // exactly one byte is consumed.
            return Convert.ToChar(pobjByte[pintStartIndex]);
        }

        /// <summary>
        /// Function to get native <Short> value from a Byte[] 
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static short GetNativeByte(byte[] pobjByte, int pintStartIndex)
        {
            // The byte widens into a short, so the result is always 0 to 255, with no byte-order
            // handling.
            return (pobjByte[pintStartIndex]);
        }

        /// <summary>
        /// Function to get native <String> value from a Byte[] 
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <param name="pintBytesToRead"></param>
        /// <returns></returns>
        public static String GetNativeString(byte[] pobjByte, int pintStartIndex, int pintBytesToRead)
        {
            List<char> strBytesToRead = new List<char>();
            for (int intChar = pintStartIndex; intChar < pintStartIndex + pintBytesToRead; intChar++)
            {
                // Control characters (codes 0–31 and 127–159) are skipped, not treated as a
                // terminator. So bytes 'A', 0x00, 'B' yield "AB", and an all-control field yields
                // an empty string.
                if (!Char.IsControl(Convert.ToChar(pobjByte[intChar])))
                    strBytesToRead.Add(Convert.ToChar(pobjByte[intChar]));
            }
            return new string(strBytesToRead.ToArray());
        }


        /// <summary>
        /// Function to get native <Int> value from a Byte[] [Twiddling Performed if required]
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static int GetNativeLong(byte[] pobjByte, int pintStartIndex)
        {
            // The reversal happens in place, so those four bytes stay swapped afterwards; each
            // field must be read only once from a buffer while swapping is active. Example: sender
            // bytes 00 00 01 02 become 02 01 00 00, which BitConverter reads as 258 on a
            // little-endian machine.
            if (Convert.ToBoolean(IS_TwiddlingRequired) && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            {
                Array.Reverse(pobjByte, pintStartIndex, 4);
            }
            return BitConverter.ToInt32(pobjByte, pintStartIndex);
        }


        /// <summary>
        /// Function to get native <UInt> value from a Byte[] [Twiddling Performed if required]
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static uint GetNativeUnsignedLong(byte[] pobjByte, int pintStartIndex)
        {
            // Same in-place four-byte reversal, but read unsigned, so FF FF FF FF gives 4294967295
            // rather than -1.
            if (Convert.ToBoolean(IS_TwiddlingRequired) && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                Array.Reverse(pobjByte, pintStartIndex, 4);
            return BitConverter.ToUInt32(pobjByte, pintStartIndex);
        }


        /// <summary>
        /// Function to get native <Long> value from a Byte[] [Twiddling Performed if required]
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static long GetNativeLongLong(byte[] pobjByte, int pintStartIndex)
        {
            // All eight bytes reverse as one unit, not as two 4-byte halves.
            if (Convert.ToBoolean(IS_TwiddlingRequired) && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                Array.Reverse(pobjByte, pintStartIndex, 8);
            return BitConverter.ToInt64(pobjByte, pintStartIndex);
        }


        /// <summary>
        /// Function to get native <UShort> value from a Byte[] [Twiddling Performed if required]
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static ushort GetNativeUnsignedShort(byte[] pobjByte, int pintStartIndex)
        {
            if (Convert.ToBoolean(IS_TwiddlingRequired) && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                Array.Reverse(pobjByte, pintStartIndex, 2);
            return BitConverter.ToUInt16(pobjByte, pintStartIndex);
        }


        /// <summary>
        /// Function to get native <Short> value from a Byte[] [Twiddling Performed if required]
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <returns></returns>
        public static short GetNativeShort(byte[] pobjByte, int pintStartIndex)
        {
            // Signed counterpart of GetNativeUnsignedShort: sender bytes FF FE read as -2 here but
            // as 65534 there.
            if (Convert.ToBoolean(IS_TwiddlingRequired) && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                Array.Reverse(pobjByte, pintStartIndex, 2);
            return BitConverter.ToInt16(pobjByte, pintStartIndex);
        }

        /// <summary>
        /// Function returns the byte size of the data type passed
        /// </summary>
        /// <param name="pstrNativeDataType"></param>
        /// <returns></returns>
        public static short GetNativeDataTypeSize(string pstrNativeDataType)
        {
            // Comparisons are exact and case-sensitive. Any other name, including lower case or
            // null, throws, so a mistyped name fails at once rather than misaligning later reads.
            if (pstrNativeDataType == "CHAR")
                return 1;
            else if (pstrNativeDataType == "LONG")
                return 4;
            else if (pstrNativeDataType == "UNSIGNEDLONG")
                return 4;
            else if (pstrNativeDataType == "LONGLONG")
                return 8;
            else if (pstrNativeDataType == "SHORT")
                return 2;
            else if (pstrNativeDataType == "USHORT")
                return 2;
            else if (pstrNativeDataType == "UNSIGNEDSHORT")
                return 2;
            else
                throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }


        /// <summary>
        ///  Overloaded function returns the byte size of the data type passed with User Defined Size
        /// </summary>
        /// <param name="pstrNativeDataType"></param>
        /// <param name="pintSize"></param>
        /// <returns></returns>
        public static short GetNativeDataTypeSize(string pstrNativeDataType, short pintSize)
        {
            // A CHAR width above 1 comes from pintSize, so ("CHAR", 3) returns 3. CHAR with size
            // 1, 0 or negative returns 1, and other types ignore pintSize. "USHORT" is accepted
            // only by the one-argument overload; here it throws.
            if (pstrNativeDataType == "CHAR" && pintSize > 1)
                return pintSize;
            else if (pstrNativeDataType == "CHAR")
                return 1;
            else if (pstrNativeDataType == "LONG")
                return 4;
            else if (pstrNativeDataType == "UNSIGNEDLONG")
                return 4;
            else if (pstrNativeDataType == "LONGLONG")
                return 8;
            else if (pstrNativeDataType == "SHORT")
                return 2;
            else if (pstrNativeDataType == "UNSIGNEDSHORT")
                return 2;
            else
                throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }

        /// <summary>
        /// Function to Decompress Long Long
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <param name="pintValue"></param>
        /// <returns></returns>
        public static long GetDecompressedNativeShortLongLong(byte[] pobjByte, ref int pintStartIndex, long pintValue)
        {
            // Reads a 2-byte code at pintStartIndex. 0x7fff (32767) means a full 8-byte value
            // follows, and 10 bytes are consumed. 32766 or -32766 is returned unchanged as a
            // marker. Any other code is a signed delta added to pintValue: base 1000 with code -5
            // returns 995, and the index advances by 2.
            try
            {
                long lngValue = 0;

                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    // The code is swapped in place before any test, so both the escape check and
                    // the re-read at pintStartIndex - 2 see corrected bytes.
                    Array.Reverse(pobjByte, pintStartIndex, 2);
                }

                if (BitConverter.ToInt16(pobjByte, pintStartIndex) == 0x7fff)
                {
                    // Escape path: for start index 10, the long is read at 12 and the index ends
                    // at 20.
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                    {
                        Array.Reverse(pobjByte, pintStartIndex, 8);
                    }
                    lngValue = BitConverter.ToInt64(pobjByte, pintStartIndex);
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    return (lngValue);
                }

                pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // Markers bypass the base so callers can recognise them by value; the depth
                // parsers stop on them.
                if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 0x7ffe || BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -0x7ffe)
                    return (BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
                else
                    return (pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
            }
            catch (Exception ex)
            {
                // Failures such as reading past the array end are logged, then rethrown as a plain
                // Exception carrying only the message text, so the original exception type is not
                // passed up.
                Global.WriteToLogFile("Error in Decompression : " + ex.Message);
                throw new Exception("Error in Decompression : " + ex.Message);
            }
        }

        /// <summary>
        /// Function to Decompress Long 
        /// </summary>
        /// <param name="pobjByte"></param>
        /// <param name="pintStartIndex"></param>
        /// <param name="pintValue"></param>
        /// <returns></returns>
        public static int GetDecompressedNativeShortLong(byte[] pobjByte, ref int pintStartIndex, int pintValue)
        {
            try
            {
                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    Array.Reverse(pobjByte, pintStartIndex, 2);
                }

                if (BitConverter.ToInt16(pobjByte, pintStartIndex) == 0x7fff)
                {
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // Both advances happen first, so the 4-byte int sits just behind the new
                    // index: from index 40, it is read at 42 and the index ends at 46.
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                    {
                        Array.Reverse(pobjByte, pintStartIndex - 4, 4);
                    }
                    return (BitConverter.ToInt32(pobjByte, pintStartIndex - 4));
                }

                pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // Non-marker codes add to the int base: base 5000 with code 25 gives 5025.
                if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 0x7ffe || BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -0x7ffe)
                    return (BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
                else
                    return (pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in Decompression : " + ex.Message);
                throw new Exception("Error in Decompression : " + ex.Message);
            }
        }

        /// <summary>
        /// Its escape carries a 4-byte unsigned value, so that path consumes 6 bytes; the result is
        /// widened to ulong.
        /// </summary>
        public static ulong GetDecompressedNativeUnsignedShortLongLong(byte[] pobjByte, ref int pintStartIndex, long pintValue)
        {
            try
            {
                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    Array.Reverse(pobjByte, pintStartIndex, 2);
                }

                if (BitConverter.ToInt16(pobjByte, pintStartIndex) == 0x7fff)
                {
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                    {
                        Array.Reverse(pobjByte, pintStartIndex - 4, 4);
                    }
                    return (BitConverter.ToUInt32(pobjByte, pintStartIndex - 4));
                }

                pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // Markers are re-read with ToUInt16, so 32766 stays 32766 but -32766 (bytes
                // 0x8002) comes back as 32770.
                if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 0x7ffe || BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -0x7ffe)
                    return (BitConverter.ToUInt16(pobjByte, pintStartIndex - 2));
                else
                    return (Convert.ToUInt32(pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2)));
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in GetDecompressedNativeUnsignedShortLong-->Decompression : " + ex.Message);
                throw new Exception("Error in Decompression : " + ex.Message);
            }
        }
    }
}
