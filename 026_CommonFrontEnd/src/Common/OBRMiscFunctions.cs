using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The network adapter this machine talks through, whose address and hardware address name the
    /// sender's location at login.
    /// </summary>
    public static class OBRMiscFunctions
    {
        /// <summary>
        /// The first working adapter other than the loopback that has an IPv4 address; the loopback
        /// where there is none.
        /// </summary>
        public static NetworkInterface GetLocalNetworkInterface()
        {
            NetworkInterface[] adapters = NetworkInterface.GetAllNetworkInterfaces();
            return adapters.FirstOrDefault(n => n.OperationalStatus == OperationalStatus.Up
                       && n.NetworkInterfaceType != NetworkInterfaceType.Loopback
                       && n.GetIPProperties().UnicastAddresses.Any(a => a.Address.AddressFamily == AddressFamily.InterNetwork))
                   ?? adapters.FirstOrDefault(n => n.NetworkInterfaceType == NetworkInterfaceType.Loopback)
                   ?? adapters.FirstOrDefault();
        }
    }
}
