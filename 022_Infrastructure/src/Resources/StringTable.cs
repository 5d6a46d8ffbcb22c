// The main program writes the logger's error-log switch into its configuration when it is missing,
// as it does with its other settings, so it reads the key's name from this table.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("App")]

namespace Resources
{
    using System.Runtime.InteropServices;
    using System.Text;

    /// <summary>
    /// Holds the literal strings the logging code uses and hands each one out through a cached
    /// accessor.
    /// </summary>
    [StructLayout(LayoutKind.Auto, CharSet = CharSet.Auto)]
    internal class StringTable
    {
        /// <summary>
        /// Holds transformed bytes until the static constructor rewrites them in place; Decode
        /// reads UTF-8 ranges from the result.
        /// </summary>
        internal static byte[] EncodedBytes;
        /// <summary>
        /// Has one slot per accessor, 18 in all; a null slot means that string is not yet decoded.
        /// </summary>
        internal static string[] DecodedCache;

        /// <summary>
        /// Decodes a byte range and caches it in its slot. Two threads racing on an empty slot both
        /// decode the same bytes and store equal strings, so the race only repeats work.
        /// </summary>
        private static string Decode(int pintSlot, int pintIndex, int pintLen)
        {
            string str = Encoding.UTF8.GetString(EncodedBytes, pintIndex, pintLen);
            DecodedCache[pintSlot] = str;
            return str;
        }

        /// <summary>
        /// Each accessor fixes a slot, a start and a length. The ranges run back to back with no
        /// gaps or overlaps and end at 172 plus 6, which equals the array's 178 bytes, so a new
        /// entry must be appended after them and given a new cache slot.
        /// </summary>
        public static string ExcludedProcessName() => DecodedCache[0] ?? Decode(0, 0, 6);

        public static string ErrorLogKey() => DecodedCache[1] ?? Decode(1, 6, 10);

        public static string LoggerThreadName() => DecodedCache[2] ?? Decode(2, 16, 13);

        public static string PathSeparator() => DecodedCache[3] ?? Decode(3, 29, 1);

        public static string NameSeparator() => DecodedCache[4] ?? Decode(4, 30, 1);

        public static string FileDateFormat() => DecodedCache[5] ?? Decode(5, 31, 19);

        public static string FileExtension() => DecodedCache[6] ?? Decode(6, 50, 3);

        public static string ThresholdKey() => DecodedCache[7] ?? Decode(7, 53, 13);

        public static string LogSeparator() => DecodedCache[8] ?? Decode(8, 66, 23);

        public static string StartTraceListenerName() => DecodedCache[9] ?? Decode(9, 89, 16);

        public static string MessageMarker() => DecodedCache[10] ?? Decode(10, 105, 1);

        public static string MessageDateFormat() => DecodedCache[11] ?? Decode(11, 106, 15);

        public static string MarkerSeparator() => DecodedCache[12] ?? Decode(12, 121, 1);

        public static string ReplacedText() => DecodedCache[13] ?? Decode(13, 122, 1);

        public static string ReplacementText() => DecodedCache[14] ?? Decode(14, 123, 35);

        public static string TraceFolder() => DecodedCache[15] ?? Decode(15, 158, 8);

        public static string ArchiveFolder() => DecodedCache[16] ?? Decode(16, 166, 6);

        public static string StartFolder() => DecodedCache[17] ?? Decode(17, 172, 6);

        static StringTable()
        {
            DecodedCache = new string[18];
            EncodedBytes = new byte[]
            {
                238, 238, 254, 236, 224, 249, 255, 217, 195, 209, 212, 245, 212, 198, 199, 192,
                246, 212, 223, 222, 219, 205, 156, 233, 218, 193, 213, 208, 210, 235, 235, 209,
                238, 166, 197, 196, 163, 246, 245, 244, 251, 163, 200, 201, 217, 234, 233, 218,
                233, 232, 182, 245, 249, 203, 238, 252, 241, 246, 214, 248, 250, 242, 199, 252,
                144, 142, 200, 201, 206, 207, 204, 205, 194, 195, 192, 193, 198, 199, 196, 197,
                218, 219, 216, 217, 222, 223, 220, 221, 210, 160, 132, 144, 132, 131, 160, 135,
                171, 168, 173, 150, 143, 163, 169, 191, 182, 253, 136, 137, 252, 170, 169, 255,
                169, 168, 246, 191, 184, 185, 186, 187, 180, 243, 218, 216, 246, 247, 244, 245,
                10, 11, 8, 9, 14, 15, 12, 13, 2, 3, 0, 1, 6, 7, 4, 5,
                26, 27, 24, 25, 30, 31, 28, 29, 18, 19, 16, 17, 22, 23, 120, 90,
                109, 77, 97, 101, 107, 124, 88, 127, 99, 96, 101, 114, 71, 107, 97, 119,
                110, 104
            };
            // Each byte is XORed with its own index and a constant, so its stored value depends on
            // its position, and inserting bytes before existing ones would change the result for
            // every later byte. This runs once, before any accessor can read, and running it again
            // would undo it.
            for (int i = 0; i < EncodedBytes.Length; i++)
                EncodedBytes[i] = (byte)(EncodedBytes[i] ^ i ^ 170);
        }
    }
}
