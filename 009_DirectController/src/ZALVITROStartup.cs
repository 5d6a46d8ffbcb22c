/*
 * Reads application settings into modMain's shared static fields, starts a multicast feed
 * controller for each enabled segment (BSEEQ, derivative with a second LPP feed, currency,
 * commodity), and forwards decoded broadcasts to subscribed clients. StartProcess stores the
 * client listen address and port and creates the single ClientHandler. For each enabled segment it
 * then gets a controller from GetInstance, attaches a receive handler and a log forwarder, and
 * starts it. Each receive handler switches on the decoded message's type name and fills message
 * beans. It looks up the client IDs for the message's token and enqueues a ClientData on the
 * shared ClientHandler. Errors at startup and per message are logged, not thrown.
 */
using System;
using System.Configuration;
using System.Net;
using ZALVITRODirectController;
using DirectMessageController;
using System.Collections.Generic;

namespace DirectController
{
    /// <summary>
    /// Has no fields of its own. The receive handlers read controllers from modMain, so they rely
    /// on StartProcess having stored each controller there before that controller is started.
    /// </summary>
    public class ZALVITROStartup
    {
        /// <summary>
        /// Reads configuration in a fixed order and starts feeds as it goes. A setting that fails
        /// to read ends the method at the outer catch, and any feed already started keeps running.
        /// Every call adds another handler to each event and log delegate it touches, so it is
        /// meant to run once per process.
        /// </summary>
        public void StartProcess()
        {
            try
            {
                 // Tracing is started before the first write to the log file below.
                 modMain.StartTracing();
                 modMain.WriteToLogFile("Application Start : " + DateTime.Now.ToString());

                // AppSettingsReader.GetValue throws InvalidOperationException when a key is absent
                // or its text cannot be converted to the requested type. Every key read outside
                // the inner try is therefore required, whichever segments are enabled.
                AppSettingsReader objAppSettingReader = new AppSettingsReader();

                // The client listen address and port are only stored in modMain here; nothing in
                // this method opens a socket with them.
                string strClientListenIP = objAppSettingReader.GetValue("ClientListenIP", typeof(System.String)).ToString();
                // IPAddress.Parse throws FormatException for text that is not a literal address,
                // such as a host name. That exception lands in the outer catch before any feed has
                // started.
                modMain.gobjClientListenIP = System.Net.IPAddress.Parse(strClientListenIP);
                // GetValue already converts to Int32; the result is turned back into text and
                // parsed again, so a value of 9000 comes out as 9000.
                modMain.gintClientListenPort = int.Parse(objAppSettingReader.GetValue("ClientListenPort", typeof(System.Int32)).ToString());
                
                     // Forwards log lines raised through DirectMessageController.Global.LogWriter
                     // to this process's log file. It is subscribed before the ClientHandler is
                     // built, so anything logged through that delegate from here on is captured.
                     DirectMessageController.Global.LogWriter += new DirectMessageController.Global.LogWriting(WriteLogToLogFile);

                // The one ClientHandler is created before any feed starts, because every receive
                // handler enqueues on modMain.gobjClientHandler. A null handler there would throw
                // on each message, to be caught and logged per message.
                modMain.gobjClientHandler = new ClientHandler();

                // The BSEEQ address, interface and port are read whether or not IsBSEEQ is true,
                // so these keys must exist and hold valid values in every configuration.
                string strBSEEQMultiCastIP = objAppSettingReader.GetValue("BSEEQMultiCastIP", typeof(System.String)).ToString();
                string strBSEEQMultiCastInterfaceIP = objAppSettingReader.GetValue("BSEEQMultiCastInterfaceIP", typeof(System.String)).ToString();
                modMain.gintBSEEQUDPPortToListen = int.Parse(objAppSettingReader.GetValue("BSEEQMultiCastPort", typeof(System.Int32)).ToString());
                modMain.gobjBSEEQUDPIPAddressToListen = System.Net.IPAddress.Parse(strBSEEQMultiCastIP);
                modMain.gobjBSEEQUDPInterfaceIP = System.Net.IPAddress.Parse(strBSEEQMultiCastInterfaceIP);
                
                // GetValue returns a boxed bool that is unboxed by the cast; text other than a
                // boolean fails the conversion. All three flags are read before any feed starts,
                // so one missing flag stops every segment from starting.
                modMain.gblnIsBSEEQ = (System.Boolean)objAppSettingReader.GetValue("IsBSEEQ", typeof(System.Boolean));
                modMain.gblnIsZALVITRODerivative = (System.Boolean)objAppSettingReader.GetValue("IsZALVITRODerivative", typeof(System.Boolean));
                modMain.gblnIsZALVITROCurrency = (System.Boolean)objAppSettingReader.GetValue("IsZALVITROCurrency", typeof(System.Boolean));

               

                // The controller is stored in modMain before its handler is attached and before it
                // is started, so a message raised as soon as it starts finds
                // gobjZALVITRODirectController already set. The derivative handler also checks
                // this field before forwarding time broadcasts.
                if (modMain.gblnIsBSEEQ == true)
                {

                    // Receives the listen address, the local interface address and the port read
                    // above. The last argument is 1 here and 3 for every other segment.
                    modMain.gobjZALVITRODirectController = ZALVITRODirectController.ZALVITRODirectController.GetInstance(modMain.gobjBSEEQUDPIPAddressToListen, modMain.gobjBSEEQUDPInterfaceIP, modMain.gintBSEEQUDPPortToListen, 1);
                    // All equity messages arrive in gobjZALVITRODirectController_onMessageReceive
                    // through this subscription.
                    modMain.gobjZALVITRODirectController.onMessageReceive += new ZALVITRODirectController.ZALVITRODirectController.MyEventDelegate(gobjZALVITRODirectController_onMessageReceive);
                    // Log lines from the equity controller's library are routed through
                    // WriteLogToLogFile into the same log file as this class.
                    ZALVITRODirectController.Global.LogWriter += new ZALVITRODirectController.Global.LogWriting(WriteLogToLogFile);
                    modMain.gobjZALVITRODirectController.StartProcess();
                }

                // Derivative settings are parsed whether or not IsZALVITRODerivative is set, so these
                // keys must always exist and hold valid addresses and a port.
                string strZALVITRODerMultiCastIP = objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastIP", typeof(System.String)).ToString();
                string strZALVITRODerMultiCastInterfaceIP = objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastInterfaceIP", typeof(System.String)).ToString();
                modMain.gintZALVITRODerivativeUDPPortToListen = int.Parse(objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastPort", typeof(System.Int32)).ToString());
                modMain.gobjZALVITRODerivativeUDPIPAddressToListen = System.Net.IPAddress.Parse(strZALVITRODerMultiCastIP);
                modMain.gobjZALVITRODerivativeUDPInterfaceIP = System.Net.IPAddress.Parse(strZALVITRODerMultiCastInterfaceIP);

                string strZALVITRODerMultiCastIP_LPP = objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastIP_LPP", typeof(System.String)).ToString();
                string strZALVITRODerMultiCastInterfaceIP_LPP = objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastInterfaceIP_LPP", typeof(System.String)).ToString();
                modMain.gintZALVITRODerivativeUDPPortToListen_LPP = int.Parse(objAppSettingReader.GetValue("ZALVITRODerivativeMultiCastPort_LPP", typeof(System.Int32)).ToString());
                modMain.gobjZALVITRODerivativeUDPIPAddressToListen_LPP = System.Net.IPAddress.Parse(strZALVITRODerMultiCastIP_LPP);
                modMain.gobjZALVITRODerivativeUDPInterfaceIP_LPP = System.Net.IPAddress.Parse(strZALVITRODerMultiCastInterfaceIP_LPP);

                if (modMain.gblnIsZALVITRODerivative == true)
                {
                    // The main derivative feed has to be started before the LPP feed. The shared
                    // handler resolves subscribers through gobjZALVITRODerivativeDirectController for
                    // both feeds.
                    modMain.gobjZALVITRODerivativeDirectController = ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.GetInstance(modMain.gobjZALVITRODerivativeUDPIPAddressToListen, modMain.gobjZALVITRODerivativeUDPInterfaceIP, modMain.gintZALVITRODerivativeUDPPortToListen, 3);
                    // The main and LPP derivative controllers both raise onMessageReceive into
                    // this one handler, which tells their messages apart only by type name.
                    modMain.gobjZALVITRODerivativeDirectController.onMessageReceive += new ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.MyEventDelegate(gobjZALVITRODerivativeDirectController_onMessageReceive);
                    ZALVITRODerivativeDirectController.Global.LogWriter += new ZALVITRODerivativeDirectController.Global.LogWriting(WriteLogToLogFile);
                    // The main derivative feed is started before the LPP settings are used below.
                    modMain.gobjZALVITRODerivativeDirectController.StartProcess();

                    // GetInstance_LPP builds the second derivative controller from the _LPP
                    // address, interface and port, and it is kept in its own modMain field.
                    modMain.gobjZALVITRODerivativeDirectController_LPP = ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.GetInstance_LPP(modMain.gobjZALVITRODerivativeUDPIPAddressToListen_LPP, modMain.gobjZALVITRODerivativeUDPInterfaceIP_LPP, modMain.gintZALVITRODerivativeUDPPortToListen_LPP, 3);
                    modMain.gobjZALVITRODerivativeDirectController_LPP.onMessageReceive += new ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.MyEventDelegate(gobjZALVITRODerivativeDirectController_onMessageReceive);
                    ZALVITRODerivativeDirectController.Global.LogWriter += new ZALVITRODerivativeDirectController.Global.LogWriting(WriteLogToLogFile);
                    // Once this call returns, LPP messages begin arriving in the shared derivative
                    // handler alongside main-feed messages.
                    modMain.gobjZALVITRODerivativeDirectController_LPP.StartProcess();
                }

               
                // Currency settings are likewise mandatory regardless of IsZALVITROCurrency. They are
                // read after the derivative feeds have started, so a failure here leaves equity
                // and derivatives running.
                string strZALVITROCurrencyMultiCastIP = objAppSettingReader.GetValue("ZALVITROCurrencyMultiCastIP", typeof(System.String)).ToString();
                string strZALVITROCurrencyMultiCastInterfaceIP = objAppSettingReader.GetValue("ZALVITROCurrencyMultiCastInterfaceIP", typeof(System.String)).ToString();
                modMain.gintZALVITROCurrencyUDPPortToListen = int.Parse(objAppSettingReader.GetValue("ZALVITROCurrencyMultiCastPort", typeof(System.Int32)).ToString());
                modMain.gobjZALVITROCurrencyUDPIPAddressToListen = System.Net.IPAddress.Parse(strZALVITROCurrencyMultiCastIP);
                modMain.gobjZALVITROCurrencyUDPInterfaceIP = System.Net.IPAddress.Parse(strZALVITROCurrencyMultiCastInterfaceIP);


                if (modMain.gblnIsZALVITROCurrency == true)
                {
                    // Same order as the other segments: the controller is stored in modMain first,
                    // then the handler and log forwarder are attached, then the controller is
                    // started.
                    modMain.gobjZALVITROCurrencyDirectController = ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.GetInstance(modMain.gobjZALVITROCurrencyUDPIPAddressToListen, modMain.gobjZALVITROCurrencyUDPInterfaceIP, modMain.gintZALVITROCurrencyUDPPortToListen, 3);
                    modMain.gobjZALVITROCurrencyDirectController.onMessageReceive += new ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.MyEventDelegate(gobjZALVITROCurrencyDirectController_onMessageReceive);
                    ZALVITROCurrencyDirectController.Global.LogWriter += new ZALVITROCurrencyDirectController.Global.LogWriting(WriteLogToLogFile);
                    modMain.gobjZALVITROCurrencyDirectController.StartProcess();
                }


                // Any failure inside this block is caught here and the method continues to return
                // normally. That includes a missing flag or address key, a malformed address, or
                // an exception from GetInstance or StartProcess.
                try
                {
                    // The commodity flag is read inside the inner try. Unlike the other segments,
                    // a missing IsZALVITROCommodity key is tolerated here.
                    modMain.gblnIsZALVITROCommodity = (System.Boolean)objAppSettingReader.GetValue("IsZALVITROCommodity", typeof(System.Boolean));

                    // These keys are read after the flag. If the flag reads as true but any of
                    // these keys is missing or malformed, the commodity feed is not started.
                    string strZALVITROCommodityMultiCastIP = objAppSettingReader.GetValue("ZALVITROCommodityMultiCastIP", typeof(System.String)).ToString();
                    string strZALVITROCommodityMultiCastInterfaceIP = objAppSettingReader.GetValue("ZALVITROCommodityMultiCastInterfaceIP", typeof(System.String)).ToString();
                    modMain.gintZALVITROCommodityUDPPortToListen = int.Parse(objAppSettingReader.GetValue("ZALVITROCommodityMultiCastPort", typeof(System.Int32)).ToString());
                    modMain.gobjZALVITROCommodityUDPIPAddressToListen = System.Net.IPAddress.Parse(strZALVITROCommodityMultiCastIP);
                    modMain.gobjZALVITROCommodityUDPInterfaceIP = System.Net.IPAddress.Parse(strZALVITROCommodityMultiCastInterfaceIP);


                    // Only reached when every commodity key above has been read and parsed, so the
                    // controller is never created with partial settings.
                    if (modMain.gblnIsZALVITROCommodity == true)
                    {
                        // The controller is stored in modMain before the commodity handler can
                        // run, since that handler reads gobjZALVITROCommodityDirectController for
                        // every message it processes.
                        modMain.gobjZALVITROCommodityDirectController = ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.GetInstance(modMain.gobjZALVITROCommodityUDPIPAddressToListen, modMain.gobjZALVITROCommodityUDPInterfaceIP, modMain.gintZALVITROCommodityUDPPortToListen, 3);
                        modMain.gobjZALVITROCommodityDirectController.onMessageReceive += new ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.MyEventDelegate(gobjZALVITROCommodityDirectController_onMessageReceive);
                        ZALVITROCommodityDirectController.Global.LogWriter += new ZALVITROCommodityDirectController.Global.LogWriting(WriteLogToLogFile);
                        modMain.gobjZALVITROCommodityDirectController.StartProcess();
                    }
                }
                catch (Exception ex)
                {
                    // The same text is logged whatever went wrong in the block, since the caught
                    // exception's message is not written.
                    modMain.WriteToLogFile("Comm is not configured : ");
                }

            }
            catch (Exception ex)
            {
                // Only ex.Message is logged and nothing is rethrown, so a caller cannot tell from
                // the return that startup stopped partway.
                modMain.WriteToLogFile("Error In Reading ZALVITROConfigration : " + ex.Message);
            }

        }

        private void CasheZALVITROCurrencyContract()
        {
        }

        #region ZALVITRODerivative

       
        /// <summary>
        /// Handles messages from both derivative controllers. Each case label must equal the simple
        /// class name of the decoded message object, so renaming a message class sends its messages
        /// to the default case. Subscriber lookups always go through
        /// gobjZALVITRODerivativeDirectController's data collection, even for LPP messages.
        /// </summary>
        private void gobjZALVITRODerivativeDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                // Type.Name gives the class name without its namespace, and C# switch matching on
                // strings is ordinal and case-sensitive.
                switch (args.objMessageType.Name.ToString())
                {
                    // The same raw broadcast fills two beans. Both are formatted with their _LPP
                    // variants, which gives at most two queued items per message: one for the
                    // token's market-by-price subscribers and one for its market-watch
                    // subscribers.
                    case "LPPRangeBCastBase":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            // FillMessage receives the raw message together with its decoded type,
                            // so one bean class can read several broadcast layouts.
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                // The token read by the bean selects the subscriber list. An empty
                                // list means no client subscribed to this token, and nothing is
                                // queued for this part.
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    // A ClientData pairs the recipient client IDs with one
                                    // formatted string; every client in the list is queued the
                                    // same text.
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage_LPP();
                                    // Enqueue hands the item to the shared ClientHandler; this
                                    // handler continues with the next part of the message after
                                    // the call returns.
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                               
                            }

                            // A second bean is built from the same broadcast so that market-watch
                            // subscribers get their own format of the data.
                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    // GetMessage_LPP is used here as well, so both items from an
                                    // LPP broadcast use the LPP format.
                                    objClientData.strData = objMarketWatch.GetMessage_LPP();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Main derivative market-picture broadcast. It takes the same two-step path as
                    // the LPP case but uses the plain GetMessage format for both items.
                    case "DerDirectMarketPictureBCast":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                               
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Spread broadcasts are handled exactly like plain derivative market pictures:
                    // one market-by-price item and one market-watch item, both using GetMessage.
                    case "DerDirectMarketPictureSpreadBCast":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Open interest goes to the same market-by-price subscriber collection as
                    // market pictures for the token. There is no market-watch item for this type.
                    case "DerOpenIntrestBCast":
                        {
                            OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                            objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            if (objOpenIntrestMessageBean != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }
                    // A time broadcast goes to every client of the equity controller, not to a
                    // token's subscribers.
                    case "TimeBCast":
                        {
                            TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                            objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            // When the BSEEQ segment is disabled, gobjZALVITRODirectController
                            // stays null and derivative time broadcasts are dropped without any
                            // log entry.
                            if (modMain.gobjZALVITRODirectController != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetAllClient();
                                if (objTimeMessageBean != null)
                                {
                                   
                                    if (lstClient.Count > 0)
                                    {
                                        ClientData objClientData = new ClientData();
                                        objClientData.objClientList = lstClient;
                                        objClientData.strData = objTimeMessageBean.GetMessage();
                                        modMain.gobjClientHandler.Enqueue(objClientData);
                                    }
                                }
                            }
                            break;
                        }
                    // Unknown type names are logged with the controller they came from, and the
                    // message is not forwarded.
                    default:
                        {
                            WriteLogToLogFile("ZALVITRODerivativeDirectController - Unhandled Code :: " + args.objMessageType.Name.ToString());
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // An exception ends processing of the current message only. For example, if
                // building the market-picture item throws, no market-watch item is queued for that
                // broadcast. The next message is handled normally.
                modMain.WriteToLogFile("Error In Reading gobjZALVITRODerivativeDirectController_onMessageReceive : " + ex.Message);
            }
        }
        #endregion

        #region ZALVITROCommodity

        /// <summary>
        /// Commodity is called
        /// </summary>
        /// <param name="args"></param>
        private void gobjZALVITROCommodityDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                // The case labels here use different prefixes from the other segments (Commodity,
                // COMM). Because matching is exact, each label must match its message class name
                // character for character.
                switch (args.objMessageType.Name.ToString())
                {
                    
                    // Commodity market picture: one item for the token's market-by-price
                    // subscribers and one for its market-watch subscribers, both formatted with
                    // GetMessage.
                    case "CommodityDirectMarketPictureBCast":                    
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                // Lookups use the commodity controller's own data collection,
                                // which this handler can rely on because it is only attached after
                                // that controller was stored in modMain.
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }  
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Commodity spread pictures follow the same two-item path as
                    // CommodityDirectMarketPictureBCast.
                    case "COMMDirectMarketPictureSpreadBCast":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Open interest is sent only to the token's market-by-price subscribers, with
                    // no market-watch item.
                    case "CommodityOpenIntrestBCast":
                        {
                            OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                            objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            if (objOpenIntrestMessageBean != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }
                    // Unlike the derivative handler, commodity time broadcasts go to the commodity
                    // controller's own full client list, so no null check on another segment is
                    // needed.
                    case "TimeBCast":
                        {
                            TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                            objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                           
                                // The list is fetched before the bean check. An empty list skips
                                // the enqueue, so a time message with no connected clients is
                                // simply discarded.
                                List<string> lstClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetAllClient();
                                if (objTimeMessageBean != null)
                                {
                                    
                                    if (lstClient.Count > 0)
                                    {
                                        ClientData objClientData = new ClientData();
                                        objClientData.objClientList = lstClient;
                                        objClientData.strData = objTimeMessageBean.GetMessage();
                                        modMain.gobjClientHandler.Enqueue(objClientData);
                                    }
                                }                            
                            break;
                        }
                    default:
                        {
                            // The type name is logged and the message is not forwarded.
                            WriteLogToLogFile("ZALVITROCommodityDirectController - Unhandled Code :: " + args.objMessageType.Name);
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // A failure drops the rest of the current commodity message and is logged with the
                // handler's name; later messages are unaffected.
                modMain.WriteToLogFile("Error In Reading gobjZALVITROCommodityDirectController_onMessageReceive : " + ex.Message);
            }
        }
        #endregion

        #region ZALVITROCurrency
        /// <summary>
        /// Receives decoded currency broadcasts and routes them by type name to subscribers found
        /// in the currency controller's data collection. Unlike the other segments, it also has a
        /// reference-rate case that goes to all clients.
        /// </summary>
        private void gobjZALVITROCurrencyDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                // Several labels here (DirectMarketPictureBCast, TimeBCast) also appear in the
                // equity handler. Each handler only sees messages from its own controller, so the
                // shared names do not collide.
                switch (args.objMessageType.Name.ToString())
                {
                    
                    // Currency market picture: up to two items, one for market-by-price and one
                    // for market-watch subscribers of the token.
                    case "DirectMarketPictureBCast":
                        {                         
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                                {
                                    List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                    if (lstClient.Count > 0)
                                    {
                                        ClientData objClientData = new ClientData();
                                        objClientData.objClientList = lstClient;
                                        objClientData.strData = objMarketPicture.GetMessage();
                                        modMain.gobjClientHandler.Enqueue(objClientData);
                                    }
                                }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Spread pictures take the same two-item path as plain currency market
                    // pictures.
                    case "DirectMarketPictureSpreadBCast":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }

                            break;
                        }
                    // Open interest goes only to the token's market-by-price subscribers.
                    case "OpenIntrestBCast":
                        {
                            OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                            objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            if (objOpenIntrestMessageBean != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }
                    // Not tied to a token: every client of the currency controller receives the
                    // formatted rate message.
                    case "RBIReferenceRateBCast":
                        {
                            RBIReferenceRateBean objRBIReferenceRateBean = new RBIReferenceRateBean();
                            objRBIReferenceRateBean.FillMessage(args.objMessage, args.objMessageType);
                            if (objRBIReferenceRateBean != null)
                            {
                                // GetAllClient returns the controller's whole client list. An
                                // empty list means nothing is queued.
                                List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetAllClient();
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objRBIReferenceRateBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }

                    // Time broadcasts go to all clients of the currency controller.
                    case "TimeBCast":
                        {
                            TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                            objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            List<string> lstClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetAllClient();
                            if (objTimeMessageBean != null)
                            {
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objTimeMessageBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;

                        }
                    default:
                        {
                            // Unhandled currency types are logged by type name and dropped.
                            WriteLogToLogFile("ZALVITROCurrencyDirectController - Unhandled Code :: " + args.objMessageType.Name);
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // Only the current message is lost; the handler stays subscribed and processes the
                // next one.
                modMain.WriteToLogFile("Error In Reading gobjZALVITROCurrencyDirectController_onMessageReceive : " + ex.Message);
            }
        }
        #endregion

        #region ZALVITROEquity
        /// <summary>
        /// Receives decoded BSEEQ broadcasts and forwards them to subscribers found in the equity
        /// controller's data collection. Its client list also serves derivative time broadcasts.
        /// </summary>
        private void gobjZALVITRODirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                switch (args.objMessageType.Name.ToString())
                {
                    // SPOS produces only a market-by-price item, formatted with GetMessage_SPOS;
                    // market-watch subscribers get nothing for this type.
                    case "SPOS":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage_SPOS();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }  
                            }
                            break;
                        }
                                                
                    // Odd-lot pictures share this block with regular market pictures, so both
                    // types produce the same pair of items with the same formats.
                    case "DirectMarketPictureBCast":
                    case "ODDLotMarketPictureBCast":
                        {
                            MarketPictureMessageBean objMarketPicture = new MarketPictureMessageBean();
                            objMarketPicture.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketPicture != null)
                            {
                                // An empty subscriber list skips the market-by-price item but
                                // still lets the market-watch item below be built.
                                List<string> lstClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketPicture.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }                                
                            }

                            MarketWatchMessageBean objMarketWatch = new MarketWatchMessageBean();
                            objMarketWatch.FillMessage(args.objMessage, args.objMessageType);
                            if (objMarketWatch != null)
                            {
                                List<string> lstClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPicture.TOKEN);
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objMarketWatch.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }
                    // Time broadcasts go to every client of the equity controller.
                    case "TimeBCast":
                        {
                            TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                            objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                            List<string> lstClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetAllClient();

                            if (objTimeMessageBean != null)
                            {
                                
                                if (lstClient.Count > 0)
                                {
                                    ClientData objClientData = new ClientData();
                                    objClientData.objClientList = lstClient;
                                    objClientData.strData = objTimeMessageBean.GetMessage();
                                    modMain.gobjClientHandler.Enqueue(objClientData);
                                }
                            }
                            break;
                        }
                    // Index broadcasts are consumed without forwarding. Having their own case
                    // keeps them out of the default branch's unhandled-code log.
                    case "SensexBroadCast":
                        {
                            break;
                        }
                    default:
                        {
                            // Any other type name is logged and the message is not forwarded.
                            WriteLogToLogFile("ZALVITRODirectController - Unhandled Code :: " + args.objMessageType.Name.ToString());

                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // An exception drops the rest of the current equity message and is logged; the
                // handler stays attached for later messages.
                modMain.WriteToLogFile("Error In Reading gobjZALVITRODirectController_onMessageReceive : " + ex.Message);
            }
        }
        #endregion

        /// <summary>
        /// Matches the single-string LogWriting delegate of each feed library, so their log events
        /// and this class's unhandled-code messages all end up in modMain.WriteToLogFile.
        /// </summary>
        private void WriteLogToLogFile(string pstrMessage)
        {
            modMain.WriteToLogFile(pstrMessage);
        }

    }
}
