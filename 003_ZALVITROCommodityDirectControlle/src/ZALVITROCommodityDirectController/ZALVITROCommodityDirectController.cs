using System;
using System.Net;
using System.Net.Sockets;
using DirectMessageController;

namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Singleton that receives the commodity multicast feed and dispatches each packet by its
    /// message code, as ZALVITRODirectController does for equity. The first GetInstance call fixes
    /// the group, interface and port.
    /// </summary>
    public class ZALVITROCommodityDirectController
    {
        #region Variable Declaration
        private UdpClient mobjUDPClient;
        private IPAddress mobjUDPIPAddressToListen, mobjUDPInterfaceIP;
        private IPEndPoint mobjUDPIPEndPoint;
        private int mintUDPPortToListen;

        private DataCollection gobjDataCollection = null;

        /// <summary>
        /// The subscriptions of the relay's clients; the decoders look up common codes in it.
        /// </summary>
        public DataCollection GetDataCollection
        {
            get
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }
                return gobjDataCollection;
            }
        }
        #endregion

        #region Event Handling
        public delegate void MyEventDelegate(MyEventArgs args);
        public event MyEventDelegate onMessageReceive;
        #endregion

        #region Instance Methods

        //static instance
        internal static ZALVITROCommodityDirectController gobjZALVITROCommodityDirectController = null;

        private ZALVITROCommodityDirectController()
        {
        }

        /// <summary>
        /// gets the instance of the class; later calls return it unchanged.
        /// </summary>
        public static ZALVITROCommodityDirectController GetInstance(IPAddress pobjUDPIPAddressToListen, IPAddress pobjUDPInterfaceIP, int pintUDPPortToListen, int pintMarket)
        {
            if (gobjZALVITROCommodityDirectController == null)
            {
                gobjZALVITROCommodityDirectController = new ZALVITROCommodityDirectController();
                gobjZALVITROCommodityDirectController.mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                gobjZALVITROCommodityDirectController.mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                gobjZALVITROCommodityDirectController.mintUDPPortToListen = pintUDPPortToListen;
            }
            return gobjZALVITROCommodityDirectController;
        }

        /// <summary>
        /// Joins the multicast group on the interface and starts receiving. Returns "Server
        /// Connected..." or the error text.
        /// </summary>
        public string StartProcess()
        {
            try
            {
                // Bound to any address and joined on the interface: a socket bound to the
                // interface address gets no multicast packets on Linux.
                mobjUDPIPEndPoint = new IPEndPoint(IPAddress.Any, mintUDPPortToListen);
                mobjUDPClient = new UdpClient();
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                mobjUDPClient.Client.Bind(mobjUDPIPEndPoint);
                mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen, mobjUDPInterfaceIP);
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
                return "Server Connected...";
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error In StartProcess : " + ex.Message);
                return ex.Message;
            }
        }
        #endregion

        #region Byte Processing
        /// <summary>
        /// Reads the big-endian message code of the first four bytes and hands the packet to its
        /// decoder. Codes with no decoder here are logged.
        /// </summary>
        private void ProcessMessage(byte[] pobjReceivedBytes)
        {
            try
            {
                byte[] lbytMessageType = new byte[4];
                Array.Copy(pobjReceivedBytes, lbytMessageType, 4);
                Array.Reverse(lbytMessageType);
                int lintMessageCode = BitConverter.ToInt32(lbytMessageType, 0);

                switch ((ZalvitroCommMessageType)lintMessageCode)
                {
                    case ZalvitroCommMessageType.MarketPicture:
                        new CommodityDirectMarketPictureBCast().MessageProcess(pobjReceivedBytes);
                        break;
                    case ZalvitroCommMessageType.SpreadMarketPicture:
                        new COMMDirectMarketPictureSpreadBCast().MessageProcess(pobjReceivedBytes);
                        break;
                    case ZalvitroCommMessageType.OpenIntrest:
                    case ZalvitroCommMessageType.OpenIntrestNFCast:
                        new CommodityOpenIntrestBCast().MessageProcess(pobjReceivedBytes);
                        break;
                    case ZalvitroCommMessageType.TimeBcast:
                        {
                            TimeBCast objTimeBCast = new TimeBCast();
                            objTimeBCast.MessageProcess(pobjReceivedBytes);
                            sendData(objTimeBCast, typeof(TimeBCast));
                            break;
                        }
                    default:
                        Global.WriteToLogFile("Unhandled Code : " + lintMessageCode);
                        break;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + ex.Message);
            }
        }

        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            try
            {
                byte[] lbytMessage = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);
                ProcessMessage(lbytMessage);
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While Receive : " + ex.Message);
            }
        }

        /// <summary>
        /// Raises onMessageReceive with one decoded record and its decoder's type.
        /// </summary>
        public void sendData(object lobjSubStructure, Type pMessageType)
        {
            var onMessageReceived = this.onMessageReceive;
            if (onMessageReceived != null)
            {
                MyEventArgs objEvent = new MyEventArgs();
                objEvent.objMessage = lobjSubStructure;
                objEvent.objMessageType = pMessageType;
                onMessageReceived(objEvent);
            }
        }
        #endregion
    }
}
