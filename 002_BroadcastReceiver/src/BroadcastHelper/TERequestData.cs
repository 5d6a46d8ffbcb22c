/*
 * Holds a request record as public fields: eight int fields, one long size and four byte arrays,
 * each sized 15 bytes when an instance is created.
 */
namespace BroadcastHelper;

public class TERequestData
{
    public int MemberId;

    public int TraderId;

    public int TcpServerPort;

    public int FtpServerPort;

    public int ExtranetPort1;

    public int ExtranetPort2;

    public int DnldUpldType;

    public int FileNameType;

    public long FileSize;

    public byte[] TcpServerIpAddr = new byte[15];

    public byte[] FtpServerIpAddr = new byte[15];

    public byte[] ExtranetIpAddr1 = new byte[15];

    public byte[] ExtranetIpAddr2 = new byte[15];
}
