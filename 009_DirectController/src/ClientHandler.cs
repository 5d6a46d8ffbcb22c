using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Threading;
using DirectMessageController;
using SocketConnection;

namespace DirectController
{
    /// <summary>
    /// Serves the relay's TCP clients on ClientListenIP:ClientListenPort. A client sends its
    /// subscriptions as lines in the front end's request format; the login key of a request
    /// becomes the tag of the client's connection and its key in the feed controllers'
    /// DataCollection. Each enqueued message is written as one line to every connection whose
    /// tag is in the message's client list.
    /// </summary>
    public class ClientHandler
    {
        private readonly ServerSocket mobjServerSocket;
        private readonly BlockingCollection<ClientData> mobjSendQueue = new BlockingCollection<ClientData>();
        /// <summary>
        /// The unfinished last line of each connection, by its index in the socket list.
        /// </summary>
        private readonly ConcurrentDictionary<int, string> mobjPartialLines = new ConcurrentDictionary<int, string>();

        public ClientHandler()
        {
            string strListenIP = modMain.gobjClientListenIP.ToString();
            mobjServerSocket = new ServerSocket(strListenIP, modMain.gintClientListenPort);
            mobjServerSocket.SocketMessageDataReceive += ServerSocket_MessageDataReceive;
            mobjServerSocket.SocketDisconnect += ServerSocket_Disconnect;
            mobjServerSocket.SocketError += modMain.WriteToLogFile;
            mobjServerSocket.Listen(strListenIP, modMain.gintClientListenPort);

            Thread objSendThread = new Thread(SendQueuedData);
            objSendThread.Name = "ClientHandlerSend";
            objSendThread.IsBackground = true;
            objSendThread.Start();
        }

        public void Enqueue(ClientData pobjClientData)
        {
            mobjSendQueue.Add(pobjClientData);
        }

        private void SendQueuedData()
        {
            foreach (ClientData objClientData in mobjSendQueue.GetConsumingEnumerable())
            {
                for (int intIndex = 0; intIndex <= mobjServerSocket.gobjList.MaximumIndexCheck; intIndex++)
                {
                    clsgState objState = mobjServerSocket.gobjList.Item(intIndex);
                    if (objState != null && objState.sTag != null && objClientData.objClientList.Contains(objState.sTag))
                    {
                        mobjServerSocket.Send(objClientData.strData + "\n", intIndex);
                    }
                }
            }
        }

        private void ServerSocket_MessageDataReceive(string pstrData, clsgState pobjState)
        {
            string strPartial;
            string strData = mobjPartialLines.TryRemove(pobjState.intIndex, out strPartial) ? strPartial + pstrData : pstrData;
            int intEnd;
            while ((intEnd = strData.IndexOf('\n')) >= 0)
            {
                ProcessRequest(strData.Substring(0, intEnd).TrimEnd('\r'), pobjState);
                strData = strData.Substring(intEnd + 1);
            }
            if (strData.Length > 0)
                mobjPartialLines[pobjState.intIndex] = strData;
        }

        private void ServerSocket_Disconnect(clsgState pobjState)
        {
            string strPartial;
            mobjPartialLines.TryRemove(pobjState.intIndex, out strPartial);
            if (pobjState.sTag != null)
            {
                foreach (DataCollection objDataCollection in GetDataCollections())
                    objDataCollection.DisConnectClient(pobjState.sTag);
            }
        }

        /// <summary>
        /// Handles one request: "OPEN|user|loginkey|exchange|entries" and "REMOVE|..." for the
        /// market watch, "OPENMBP|user|loginkey|entries" and "CLOSEMBP|..." for the market picture,
        /// "OPENINDEX", "CLOSEINDEX", "OPENCONCISEINDEX" and "CLOSECONCISEINDEX" for indices, the
        /// entries joined by '~'. A scrip entry is "scripcode^exchange^market^token", with
        /// "^decimallocator" added for commodities; it is kept whole as the common code of the
        /// token in the market's controller. An index entry begins with the index code.
        /// </summary>
        private void ProcessRequest(string pstrRequest, clsgState pobjState)
        {
            try
            {
                string[] strParts = pstrRequest.Split('|');
                string strType = strParts[0].Trim().ToUpper();
                bool blnHasExchange = strType == "OPEN" || strType == "REMOVE";
                if (strParts.Length < (blnHasExchange ? 5 : 4))
                {
                    modMain.WriteToLogFile("ClientHandler - Unhandled request :: " + pstrRequest);
                    return;
                }

                string strLoginKey = strParts[2];
                pobjState.sTag = strLoginKey;
                foreach (DataCollection objDataCollection in GetDataCollections())
                    objDataCollection.AddNewLoginKey(strLoginKey);

                foreach (string strEntry in strParts[blnHasExchange ? 4 : 3].Split('~'))
                {
                    string[] strKey = strEntry.Split('^');
                    if (strType.EndsWith("INDEX"))
                    {
                        int intIndexCode;
                        if (modMain.gobjZALVITRODirectController == null || !int.TryParse(strKey[0], out intIndexCode))
                            continue;
                        if (strType.StartsWith("OPEN"))
                            modMain.gobjZALVITRODirectController.GetDataCollection.AddIndexOpenMessage(strLoginKey, intIndexCode, strEntry);
                        else
                            modMain.gobjZALVITRODirectController.GetDataCollection.RemoveIndexCloseMessage(strLoginKey, intIndexCode, strEntry);
                        continue;
                    }

                    // An entry without a token (a scrip the front end did not find) is skipped.
                    long lngToken;
                    DataCollection objMarketCollection = strKey.Length >= 4 ? GetDataCollection(strKey[2]) : null;
                    if (objMarketCollection == null || !long.TryParse(strKey[3], out lngToken))
                        continue;
                    switch (strType)
                    {
                        case "OPEN":
                            objMarketCollection.AddMarketWatchScriptCodeOpenMessage(strLoginKey, lngToken, strEntry);
                            break;
                        case "REMOVE":
                            objMarketCollection.RemoveMarketWatchScriptCodeOnCloseMessage(strLoginKey, lngToken, strEntry);
                            break;
                        case "OPENMBP":
                            objMarketCollection.AddMarketPictureScriptCodeOpenMessage(strLoginKey, lngToken, strEntry);
                            break;
                        case "CLOSEMBP":
                            objMarketCollection.RemoveMarketPictureScriptCodeOnCloseMessage(strLoginKey, lngToken, strEntry);
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in ClientHandler request " + pstrRequest + " : " + ex.Message);
            }
        }

        /// <summary>
        /// The collection of the started feed for a market id of the front end: 1 equity,
        /// 2 derivative, 3 commodity, 4 currency. Null when that feed is not started.
        /// </summary>
        private static DataCollection GetDataCollection(string pstrMarket)
        {
            switch (pstrMarket.Trim())
            {
                case "1": return modMain.gobjZALVITRODirectController?.GetDataCollection;
                case "2": return modMain.gobjZALVITRODerivativeDirectController?.GetDataCollection;
                case "3": return modMain.gobjZALVITROCommodityDirectController?.GetDataCollection;
                case "4": return modMain.gobjZALVITROCurrencyDirectController?.GetDataCollection;
                default: return null;
            }
        }

        private static IEnumerable<DataCollection> GetDataCollections()
        {
            foreach (string strMarket in new[] { "1", "2", "3", "4" })
            {
                DataCollection objDataCollection = GetDataCollection(strMarket);
                if (objDataCollection != null)
                    yield return objDataCollection;
            }
        }
    }
}
