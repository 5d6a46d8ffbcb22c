/*
 * Carries a request record laid out for interop marshalling: ints, four inline byte arrays and a
 * trailing long, in declaration order.
 */
using System.Runtime.InteropServices;

namespace BroadcastHelper
{
    public struct TERequestStructData
    {
        public int MemberId;
        public int TraderId;
        public int TcpServerPort;
        /// <summary>
        /// SizeConst fixes this slot at 15 bytes in the unmanaged layout, and the other three
        /// address arrays get the same size.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 15)]
        public byte[] TcpServerIpAddr;
        public int FtpServerPort;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 15)]
        public byte[] FtpServerIpAddr;
        public int ExtranetPort1;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 15)]
        public byte[] ExtranetIpAddr1;
        public int ExtranetPort2;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 15)]
        public byte[] ExtranetIpAddr2;
        public int DnldUpldType;
        public int FileNameType;
        public long FileSize;
    }
}
