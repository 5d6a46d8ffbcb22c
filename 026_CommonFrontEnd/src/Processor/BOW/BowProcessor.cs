/*
 * Runs the BOW side of the front end. It sends logon, logoff, change-password, PD and market-data
 * requests over one shared BroadcastListener, and handles the replies that come back. Order-type
 * requests go through SendRequest, which refuses a new one while the static BowReqStatus flag is
 * set; broadcast, touchline and index requests go straight to the listener. A successful logon
 * reply starts the PD chain with Full, and each end-of-PD message requests the next type (Data,
 * Incremental, Specific); the end of Specific finishes the login steps. Scrip subscriptions are
 * recorded in objSubscribedScripList and the shared subscribe memory so that repeated requests are
 * skipped.
 */
using BroadcastReceiver;
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model.BOWMessageStructure;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel;
using System.Windows.Threading;
using System.Windows;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Login;
using System.Security.Authentication;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Controller;
using System.Threading;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.SharedMemories.MasterSharedMemory;
using System.Windows.Interop;
using System.Windows.Controls;
using System.Net.NetworkInformation;
using System.Xml.XPath;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.ViewModel.Login;
using CommonFrontEnd.Model.Profiling;

using CommonFrontEnd.ViewModel.Trade;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.ViewModel.Profiling;
using SubscribeList;
using CommonFrontEnd.Processor.INST;
using System.Runtime.CompilerServices;
using static CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor;

namespace CommonFrontEnd.Processor.BOW
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using AppInfo = MarketWatch.Shared.SessionData;
    // The back-office change password window's reply, read under another name.
    using StaticData = CommonFrontEnd.ViewModel.Login.SwitchpasswordViewModel;
    // The order entry view model, whose segment list the back-office login extends, read under another name.
    using ScripListViewTemplate_VM = CommonFrontEnd.ViewModel.Order.OrderEntryVM;
    /// <summary>
    /// Instances hold no state of their own; all shared state lives in the static fields below. So
    /// a fresh BowProcessor created anywhere, as several methods here do, sees the same listener,
    /// flags and subscription list.
    /// </summary>
    public class BowProcessor
    {
        //Global Variable for BOW Socket logon and send message Request
        public static BroadcastReceiver.BroadcastListener NseEqtListener;
        /// <summary>
        /// Gate for SendRequest: it is set to true when a request is handed to the listener. While
        /// it stays true, later requests through SendRequest are not sent and a warning box is
        /// shown instead.
        /// </summary>
        public static bool BowReqStatus = false;
        /// <summary>
        /// Set when the logon reply demands or offers a password change. ProcessBowCHGPassword
        /// reads it to decide whether a successful change must start the PD chain and close the
        /// change-password window, then clears it.
        /// </summary>
        public static bool BowChgPWDFlag = false;

        /// <summary>
        /// Counts entries added to objSubscribedScripList with a scrip code below 50000. The
        /// subscribe logic stops sending new NSE touchline requests once this reaches 100.
        /// </summary>
        public static int NSESubCount = 0;

        public static long BowMktPicScrip = 0;

        /// <summary>
        /// Response message type passed with both the index subscribe and the index delete
        /// requests.
        /// </summary>
        private const int BowIndicesBCastMessageType = 2012;

        /// <summary>
        /// Scrip codes already subscribed from this class, keyed by ScripCode_l. It is checked
        /// together with SubscribeScripMemory.objMasterSubscribeScrip so that a code is requested
        /// only once.
        /// </summary>
        public static Dictionary<int, SubscribeScrip> objSubscribedScripList = new Dictionary<int, SubscribeScrip>();
        /// <summary>
        /// Loads client records from a UMS message into
        /// MasterSharedMemory.objBOWClientMasterDictBase, keyed by USID. The loop runs up to
        /// NoOfRecords, so the record list must hold at least that many entries.
        /// </summary>
        public void ProcessClientUMS(EBowClientUMS objBowClientUMS)
        {
            for (int count = 0; count < objBowClientUMS.NoOfRecords; count++)
            {
                EBowClientDetailsUMS oClntUMSBow = new EBowClientDetailsUMS();
                // Each list element is cast to the detail type; an element of any other type
                // throws InvalidCastException.
                oClntUMSBow = (EBowClientDetailsUMS)objBowClientUMS.lstEBowClientDetailsUMS[count];
                BowClientProfilingModel _objBOWClientProfilemodel = new BowClientProfilingModel();
                _objBOWClientProfilemodel.USID = oClntUMSBow.USID;
                _objBOWClientProfilemodel.FirstName = oClntUMSBow.FirstName;
                _objBOWClientProfilemodel.LastName = oClntUMSBow.LastName;
                // The full login id is kept upper-cased, and LoginId keeps only the part before
                // the first hyphen. For example "ab-12" gives FullLoginId "AB-12" and LoginId
                // "AB"; an id with no hyphen is kept whole.
                _objBOWClientProfilemodel.FullLoginId = oClntUMSBow.LoginId.ToUpper();
                string[] strArr = oClntUMSBow.LoginId.ToUpper().Split('-');
                _objBOWClientProfilemodel.LoginId = strArr[0].ToString();
                _objBOWClientProfilemodel.BackOfficeId = oClntUMSBow.BackOfficeId;
                _objBOWClientProfilemodel.Status = oClntUMSBow.Status;
                _objBOWClientProfilemodel.Type = oClntUMSBow.Type;
                _objBOWClientProfilemodel.CreatedAt = oClntUMSBow.CreatedAt;
                _objBOWClientProfilemodel.AdminUsId = oClntUMSBow.AdminUsId;
                // Only the first record for a USID is stored. Later duplicates in this message or
                // in any later one are ignored rather than overwriting it.
                if (!MasterSharedMemory.objBOWClientMasterDictBase.ContainsKey(_objBOWClientProfilemodel.USID))
                    MasterSharedMemory.objBOWClientMasterDictBase.Add(_objBOWClientProfilemodel.USID, _objBOWClientProfilemodel);
            }
        }
        /// <summary>
        /// Appends every participant user record from the message to
        /// MasterSharedMemory.objBowParticipantUserMaster. Unlike ProcessClientUMS there is no
        /// duplicate check, so a record sent twice appears twice.
        /// </summary>
        public void cpcode(EBowParticipantUserMasterUMS objUserUMS)
        {
            for (int count = 0; count < objUserUMS.NoOfRecords; count++)
            {
                EBowParticipantUserMasterDetailsUMS onoOfRecordsUserUMS = new EBowParticipantUserMasterDetailsUMS();
                onoOfRecordsUserUMS = (EBowParticipantUserMasterDetailsUMS)objUserUMS.lstEBowParticipantUserMasterDetailsUMS[count];
                BowParticipantUserModel oBowParticipantModel = new BowParticipantUserModel();
                oBowParticipantModel.ParticipantCode = onoOfRecordsUserUMS.ParticipantCode;
                oBowParticipantModel.ExchangeID = onoOfRecordsUserUMS.ExchangeID;
                oBowParticipantModel.MarketID = onoOfRecordsUserUMS.MarketID;
                // ClientID and Flag are upper-cased, so a null value in either of them throws
                // NullReferenceException.
                oBowParticipantModel.ClientID = onoOfRecordsUserUMS.ClientID.ToUpper();
                oBowParticipantModel.Flag = onoOfRecordsUserUMS.Flag.ToUpper();

                MasterSharedMemory.objBowParticipantUserMaster.Add(oBowParticipantModel);
                // The list is re-sorted by ClientID after each add, so it stays ordered at every
                // step. String CompareTo uses the current culture's ordering.
                MasterSharedMemory.objBowParticipantUserMaster.Sort((a, b) => a.ClientID.CompareTo(b.ClientID));
            }
        }

        //Start NseEqt Listener
        public void StartNseEqtConnection()
        {
            // The listener is created with the value 2 and started for TaskType.NSEEqtServer. It
            // replaces any listener already held in NseEqtListener.
            short port = 2;
            NseEqtListener = new BroadcastReceiver.BroadcastListener(port);
            NseEqtListener.StartListener(TaskType.NSEEqtServer, 0);
            // Starts ReceiverController's handling of BOW messages once the new listener is
            // running.
            ReceiverController.ReceiveBowMessage();
        }

        //BOW FO Personal Download Request
        public static bool PDfailstatusFlag = false;
        /// <summary>
        /// Builds a PD request for the given type with fixed exchange, segment, tag, slot and
        /// message-type values, writes a log entry for that type and sends the request. A PDType
        /// that matches none of the four tags is still sent, only without a log entry.
        /// </summary>
        public void BowPersonalDload(string PDType)
        {

            PDRequest download = new PDRequest();
            download.PDType = PDType;
            download.ExchangeType = 0;
            download.SegmentType = 1;
            download.MessageTag = 1;
            download.SlotNum = 5;
            // MessageType is passed below as both the request and the response message type.
            download.MessageType = 5095;

            if (PDType == MessageTag.Market_Picture_Query_MessageTag.Full)
            {

                // Only a Full request waits 3600 ms first, and the calling thread is blocked for
                // that time. Full is the request that starts the PD chain after logon or after a
                // password change.
                System.Threading.Thread.Sleep(3600);

                WriteIntoClntSrvRejectLog(MessageTag.ClntSrvRej_LogMessageTag.PD, MessageTag.ClntSrvRej_LogMessageTag.PersonalDownload_Emq, MessageTag.ClntSrvRej_LogMessageTag.PD1);
            }
            else if (PDType == MessageTag.Market_Picture_Query_MessageTag.Incremental)
            {
                WriteIntoClntSrvRejectLog(MessageTag.ClntSrvRej_LogMessageTag.PD_PD1_Incremental, MessageTag.ClntSrvRej_LogMessageTag.PersonalDownload_Emq, MessageTag.ClntSrvRej_LogMessageTag.PD1);
            }
            else if (PDType == MessageTag.Market_Picture_Query_MessageTag.Specific)
            {
                WriteIntoClntSrvRejectLog(MessageTag.ClntSrvRej_LogMessageTag.PD_PD1_Specific, MessageTag.ClntSrvRej_LogMessageTag.PersonalDownload_Emq, MessageTag.ClntSrvRej_LogMessageTag.PD1);
            }
            else if (PDType == MessageTag.Market_Picture_Query_MessageTag.Data)
            {
                WriteIntoClntSrvRejectLog(MessageTag.ClntSrvRej_LogMessageTag.PD_PD1_Data, MessageTag.ClntSrvRej_LogMessageTag.PersonalDownload_Emq, MessageTag.ClntSrvRej_LogMessageTag.PD1);
            }



            // Because the request goes through SendOrderRequest, it is subject to the BowReqStatus
            // gate and is dropped with a warning while that flag is set.
            SendOrderRequest(download, download.MessageType, download.MessageType);

        }

        //BOW Logoff Request
        public void BowLogoffRequest()
        {
            // Logoff carries no payload. Nothing is sent if the listener has never been started.
            if (NseEqtListener != null)
                NseEqtListener.SendToDLL(null, (int)Bow_MessageType.BowLogOffRequest, (int)Bow_MessageType.BowLogOffRequest);
        }

        //BOW FO Log On Request
        public void BowLogOnRequest()
        {
            // The credentials come from the login screen's view model and the date comes from the
            // session.
            BowLogonRequest logon = new BowLogonRequest();
            logon.BowUserID = LoginScreenVM.GETInstanceLogin.BOWUserID;
            logon.BowPassword = LoginScreenVM.GETInstanceLogin.Bowpwd;
            logon.BOWTodaysDateTime = AppInfo.GETInstance.TodaysDateTime;

            // For non-INST terminals IsLoggedIN is cleared before sending. ProcessBowLogOnResponse
            // sets it again on some paths, such as a ZALVITRO terminal logging in or the user
            // choosing to continue after a failure.
            if (!AppInfo.GETInstance.IsInstTerminal)
            {
                AppInfo.GETInstance.IsLoggedIN = false;
            }
            SendOrderRequest(logon, (int)Bow_MessageType.BowLoginRequest, (int)Bow_MessageType.BowLoginRequest);


        }

        //BOW Change Password Request
        public static void BowChgPwdRequest(string oldpwd, string newpwd, string cfrmpwd)
        {
            // The old, new and confirmation passwords are sent as given; this method does not
            // check that the new and confirmation values match.
            BowCHGPasswordRequest bowpwd = new BowCHGPasswordRequest();
            bowpwd.OldPassword = oldpwd;
            bowpwd.NewPassword = newpwd;
            bowpwd.ConfirmPassword = cfrmpwd;
            SendOrderRequest(bowpwd, (int)Bow_MessageType.BowCHGPasswordRequest, (int)Bow_MessageType.BowCHGPasswordRequest);

        }

        //Bow_Responses

        public static void GetBowListMarginPositionRequest()
        {
            // Asks for the margin position list of the BOW user from the login screen, using the
            // same gated send as order requests.
            BowListMarginPositionRequest _mrginpositionRequest = new BowListMarginPositionRequest() { USLoginId = LoginScreenVM.GETInstanceLogin.BOWUserID };
            SendOrderRequest(_mrginpositionRequest, (int)Bow_MessageType.BowListMarginPositionRequest, (int)Bow_MessageType.BowListMarginPositionRequest);
        }
        /// <summary>
        /// Handles a PD reply. A non-zero ReplyCode is a failure, and it is acted on only while
        /// AdminTradeViewVM.BowTradeSyncFlag is false. Each MessageBox blocks this thread until the
        /// user answers. A zero reply code leads only to the final flag check.
        /// </summary>
        public void ProcessPDResponse(EBowPDResponse objPDResponse)
        {
            if (objPDResponse.ReplyCode != 0 && !AdminTradeViewVM.BowTradeSyncFlag)
            {
                // Full failed: Yes skips straight to a Data request, and No calls
                // MainWindowVM.GenerateCloseRequest.
                if (objPDResponse.PDType == MessageTag.Market_Picture_Query_MessageTag.Full)
                {
                    PDfailstatusFlag = true;
                    MessageBoxResult res = MessageBox.Show(MessageTag.Market_Picture_Query_MessageTag.Full_MessageBox, MessageTag.Order_Accepted_MsgTag.OrderAccepted, MessageBoxButton.YesNo, MessageBoxImage.Information);
                    if (res == MessageBoxResult.Yes)
                    {

                        BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Data);
                    }
                    else if (res == MessageBoxResult.No)
                    {
                        MainWindowVM.GenerateCloseRequest();
                    }
                }
                else if (objPDResponse.PDType == MessageTag.Market_Picture_Query_MessageTag.Data && !AdminTradeViewVM.BowTradeSyncFlag)
                {
                    // Data failed: the server's reply text is shown. After OK it is logged, BOW is
                    // marked logged in again and, after a 500 ms pause, the chain moves on to
                    // Incremental.
                    MessageBoxResult result = MessageBox.Show(objPDResponse.ReplyMessage, MessageTag.Order_Accepted_MsgTag.OrderAccepted, MessageBoxButton.OK, MessageBoxImage.Information);
                    if (result == MessageBoxResult.OK)
                    {
                        WriteIntoClntSrvRejectLog(objPDResponse.ReplyMessage, MessageTag.ClntSrvRej_LogMessageTag.Connection_broadcast_server, MessageTag.ClntSrvRej_LogMessageTag.PD1);
                        System.Threading.Thread.Sleep(500);
                        AppInfo.GETInstance.IsBOWLoggedIN = true;
                        BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Incremental);
                    }
                }
                else if (objPDResponse.PDType == MessageTag.Market_Picture_Query_MessageTag.Incremental && !AdminTradeViewVM.BowTradeSyncFlag)
                {
                    PDfailstatusFlag = true;
                    // Incremental failed: Yes moves on to Specific and No calls
                    // GenerateCloseRequest; both wait 500 ms first.
                    MessageBoxResult result = MessageBox.Show(MessageTag.Market_Picture_Query_MessageTag.Incremental_MessageBox, MessageTag.Order_Accepted_MsgTag.OrderAccepted, MessageBoxButton.YesNo, MessageBoxImage.Information);
                    if (result == MessageBoxResult.Yes)
                    {
                        System.Threading.Thread.Sleep(500);
                        BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Specific);
                    }
                    else if (result == MessageBoxResult.No)
                    {
                        System.Threading.Thread.Sleep(500);
                        MainWindowVM.GenerateCloseRequest();
                    }

                }
                else if (objPDResponse.PDType == MessageTag.Market_Picture_Query_MessageTag.Specific && !AdminTradeViewVM.BowTradeSyncFlag)
                {
                    PDfailstatusFlag = true;
                    // Specific is the last PD type, so Yes only dismisses the box and No calls
                    // GenerateCloseRequest.
                    MessageBoxResult result = MessageBox.Show(MessageTag.Market_Picture_Query_MessageTag.Specific_MessageBox, MessageTag.Order_Accepted_MsgTag.OrderAccepted, MessageBoxButton.YesNo, MessageBoxImage.Information);
                    if (result == MessageBoxResult.No)
                    {
                        MainWindowVM.GenerateCloseRequest();
                    }

                }

            }
            // PDfailstatusFlag is static and is not cleared here. Once a failure has set it, this
            // block also runs for later PD replies, including one just handled by the Data branch,
            // and marks BOW logged out and disconnected.
            if (PDfailstatusFlag)
            {
                AppInfo.GETInstance.IsBOWLoggedIN = false;
                LoginScreenVM.GETInstanceLogin.BowConnected = false;
            }
        }
        /// <summary>
        /// Handles the BOW logon reply. ReplyCodeHttp 0 is success, positive codes are failures
        /// handled by code, and a negative code skips both branches. Every path that does not
        /// return ends by calling Subscribe_ZALVITRO_NSE_Scrip_INST, including the retry, proxy and
        /// continue-trading failure paths.
        /// </summary>
        public void ProcessBowLogOnResponse(BowLogonReply eLogonBowResponse)
        {
            // The reply text arrives as a zero-padded byte buffer.
            string replyMsg = System.Text.Encoding.ASCII.GetString(eLogonBowResponse.ReplyMsg).TrimEnd((char)0);
            // Any open login window is closed first. The same reference is used again later by the
            // failure path that shows the login screen.
            LoginScreen loginScreen = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
            if (loginScreen != null)
            {
                loginScreen.Close();
            }
            if (eLogonBowResponse.ReplyCodeHttp == 0)
            {
                LoginScreenVM.GETInstanceLogin.BowConnected = true;
                // A ZALVITRO terminal also gets IsLoggedIN set here, restoring what
                // BowLogOnRequest cleared for non-INST terminals.
                if(AppInfo.GETInstance.IsZalvitroTerminal)
                {
                    AppInfo.GETInstance.IsLoggedIN = true;

                }
                AppInfo.GETInstance.IsBOWLoggedIN = true;
                // TouchlineMarketWatchID is reset to 1000 on each successful logon. Touchline
                // requests with a ScreenId other than 3 or 4 use this value.
                AppInfo.GETInstance.TouchlineMarketWatchID = 1000;
                CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.BOWVisibility1();
                // CompleteCode gathers the order and broadcast error codes into one message. For
                // example, ReplyCodeOrder 3 with ReplyCodeBcast 0 gives the NSE_EQUITY tag, then
                // errorCodeBowOrder, "3" and fullstop; the box is shown and BOW is marked logged
                // out.
                string CompleteCode = MessageTag.Generic_MessageTag.NSE_EQUITY;

                if (eLogonBowResponse.ReplyCodeOrder > 0)
                {
                    AppInfo.GETInstance.IsBOWLoggedIN = false;
                    LoginScreenVM.GETInstanceLogin.BowConnected = false;
                    CompleteCode = CompleteCode + MessageTag.Order_Accepted_MsgTag.errorCodeBowOrder + eLogonBowResponse.ReplyCodeOrder.ToString() +
                        MessageTag.Order_Accepted_MsgTag.fullstop;

                }
                // A broadcast error only adds to the message; unlike an order error, it leaves the
                // BOW login in place.
                if (eLogonBowResponse.ReplyCodeBcast > 0)
                {
                    CompleteCode = CompleteCode + MessageTag.Order_Accepted_MsgTag.errorCodeBowBcast + eLogonBowResponse.ReplyCodeBcast.ToString();
                }
                if (eLogonBowResponse.ReplyCodeOrder > 0 || eLogonBowResponse.ReplyCodeBcast > 0)
                {
                    MessageBox.Show(CompleteCode, MessageTag.Order_Accepted_MsgTag.BowFailure, MessageBoxButton.OK, MessageBoxImage.Information);
                }
                LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = true;
                LoginScreenVM.GETInstanceLogin.BowPasswordEnable = true;
                LoginScreenVM.GETInstanceLogin.ToggleBowLogInVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                // The last BOW user id is saved. A second setting stores the member id, trader id
                // and BOW user id joined by the comma tag.
                MainWindowVM.parser.AddSetting(MessageTag.Order_Accepted_MsgTag.BowLastloggedin, MessageTag.Order_Accepted_MsgTag.LastloggedinValue,
                    LoginScreenVM.GETInstanceLogin.BOWUserID.ToString());

                MainWindowVM.parser.AddSetting(MessageTag.Order_Accepted_MsgTag.BowLastloggedin, MessageTag.Order_Accepted_MsgTag.BowLastloggedinKey,
                    AppInfo.GETInstance.MemberId.ToString() + MessageTag.Order_Accepted_MsgTag.comma + AppInfo.GETInstance.TraderId.ToString() +
                    MessageTag.Order_Accepted_MsgTag.comma + LoginScreenVM.GETInstanceLogin.BOWUserID.ToString());
                // The BOW member and login boxes are locked after any successful reply, whatever
                // the later checks decide.
                LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = false;
                LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = false;
                // The order-file steps and the title update run only if no order error cleared
                // IsBOWLoggedIN above.
                if (AppInfo.GETInstance.IsBOWLoggedIN)
                {

                    INSTAuthenticationProcessor.ReadFromBowOrder();
                    INSTAuthenticationProcessor.CreateBOWOrderFile();
                    CommonFrontEnd.ViewModel.MainWindowVM.AssignTitle();
                }
                // Password change code 14 offers a change. Yes calls OpenBOwPasswordWindow and
                // returns before the PD chain and the scrip subscription; a later successful
                // change starts the PD chain from ProcessBowCHGPassword. No carries on as a normal
                // logon.
                if (eLogonBowResponse.PasswordChangeCode == 14)
                {
                    MessageBoxResult result = MessageBox.Show(MessageTag.Online_BrokerResponseMsg.ChgPassWordMSg, MessageTag.Order_Accepted_MsgTag.BowFailure,
                        MessageBoxButton.YesNo, MessageBoxImage.Information);
                    if (result == MessageBoxResult.Yes)
                    {
                        BowChgPWDFlag = true;
                        AppInfo.GETInstance.IsGraceLoggedIn = true;
                        LoginScreenVM.GETInstanceLogin.OpenBOwPasswordWindow();
                        return;
                    }
                }
                else if (eLogonBowResponse.PasswordChangeCode == 16)
                {
                    BowChgPWDFlag = true;
                    AppInfo.GETInstance.IsGraceLoggedIn = true;
                    MessageBox.Show(MessageTag.Online_BrokerResponseMsg.ChgGracePWD, MessageTag.Order_Accepted_MsgTag.BowFailure, MessageBoxButton.OK, MessageBoxImage.Information);
                    LoginScreenVM.GETInstanceLogin.OpenBOwPasswordWindow();
                    return;
                }

                // After a 500 ms pause, an InstId below 50000 starts the PD chain with Full. Any
                // other InstId skips PD; on an INST terminal with BOW allowed and logged in, it
                // adds the NEquity segment to ScripInsertUC_VM.SegmentLst if it is missing.
                System.Threading.Thread.Sleep(500);
                if (AppInfo.GETInstance.InstId < 50000)
                {
                    BowProcessor bowProcessor = new BowProcessor();
                    bowProcessor.BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Full);
                }


                else
                {
                    if (AppInfo.GETInstance.IsBowAllowed && AppInfo.GETInstance.IsInstTerminal && AppInfo.GETInstance.IsBOWLoggedIN && !ScripInsertUC_VM.SegmentLst.Contains(ScripSegment.NEquity.ToString()))
                    {
                        ScripInsertUC_VM.SegmentLst.Add(ScripSegment.NEquity.ToString());
                    }
                }


            }
            else if (eLogonBowResponse.ReplyCodeHttp > 0)
            {
                AppInfo.GETInstance.IsBOWLoggedIN = false;
                // Codes 5 and 25 ask the user to try again while keeping IsLoggedIN set, and they
                // disable the BOW password box.
                if (eLogonBowResponse.ReplyCodeHttp == 5 || eLogonBowResponse.ReplyCodeHttp == 25)
                {
                    MessageBox.Show(replyMsg + MessageTag.Order_Accepted_MsgTag.Pleasetryagain, MessageTag.Order_Accepted_MsgTag.Onlinetrading, MessageBoxButton.OK, MessageBoxImage.Warning);
                    AppInfo.GETInstance.IsLoggedIN = true;
                    LoginScreenVM.GETInstanceLogin.BowPasswordEnable = false;
                }
                else if (eLogonBowResponse.ReplyCodeHttp == 407)
                {
                    // In this branch the reply text decides the action. The NetworkError text also
                    // calls MenuProxysettingClick, the BroadcastError text only shows its box, and
                    // any other text shows nothing.
                    if(AppInfo.GETInstance.IsZalvitroTerminal)
                    {
                        AppInfo.GETInstance.IsLoggedIN = true;

                    }
                    LoginScreenVM.GETInstanceLogin.BowPasswordEnable = false;
                    if (replyMsg == MessageTag.ClntSrvRej_LogMessageTag.NetworkError)
                    {
                        MessageBox.Show(replyMsg + MessageTag.Order_Accepted_MsgTag.Pleasetryagain,
                            MessageTag.ClntSrvRej_LogMessageTag.ProxyFailure, MessageBoxButton.OK, MessageBoxImage.Stop);
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.MenuProxysettingClick(null);
                    }
                    else if (replyMsg == MessageTag.ClntSrvRej_LogMessageTag.BroadcastError)
                    {
                        MessageBox.Show(replyMsg, MessageTag.ClntSrvRej_LogMessageTag.ProxyFailure, MessageBoxButton.OK, MessageBoxImage.Stop);
                        AppInfo.GETInstance.IsBOWLoggedIN = false;
                    }
                }
                else
                {
                    MessageBoxResult res1;
                    // ZALVITRO and institutional terminals may continue trading without the back
                    // office. Other terminals get an OK-only box, which is treated as No and sends
                    // the user back to the login screen.
                    if (AppInfo.GETInstance.IsZalvitroTerminal || AppInfo.GETInstance.IsInstTerminal)
                    {
                        res1 = MessageBox.Show(replyMsg + MessageTag.ClntSrvRej_LogMessageTag.ContinueTrade, MessageTag.ClntSrvRej_LogMessageTag.ProxyFailure, MessageBoxButton.YesNo, MessageBoxImage.Stop, MessageBoxResult.No);
                    }
                    else
                    {
                        MessageBox.Show(replyMsg, MessageTag.Alert_messages.Login_failure, MessageBoxButton.OK, MessageBoxImage.Information);
                        res1 = MessageBoxResult.No;
                    }
                    // Continuing: IsLoggedIN is set, the BOW login fields are locked, and the
                    // previous-login setting for "memberId,traderId" is looked up and kept in
                    // InstTraderPrevLogin.
                    if (res1 == MessageBoxResult.Yes)
                    {
                        AppInfo.GETInstance.IsLoggedIN = true;
                        LoginScreenVM.GETInstanceLogin.ToggleBowLogInVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                        LoginScreenVM.GETInstanceLogin.ToggleLogInVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                        LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = false;
                        LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = false;
                        string additionlgInKey = string.Format("{0},{1}", AppInfo.GETInstance.MemberId.ToString(), AppInfo.GETInstance.TraderId.ToString());
                        string prevloggedinvalue = AppInfo.GETInstance.InstTraderPrevLogin = MainWindowVM.parser.GetSetting(MessageTag.Order_Accepted_MsgTag.BowLastloggedin, additionlgInKey);
                        // When a previous login is found, a terminal that is not self-registered,
                        // not INST and not INST-logged-in does one of two things. It calls
                        // CheckBoltAdminRegistered when equity is connected; otherwise, if the
                        // equity segment was chosen, it shows the registration message.
                        if (prevloggedinvalue != null)
                        {

                            if (!AppInfo.GETInstance.IsSelfRegistered && !AppInfo.GETInstance.IsInstTerminal
                                && !AppInfo.GETInstance.IsINSTLoggedIN)
                                if (AppInfo.GETInstance.IsEqConnected)
                                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                                else
                                {
                                    if (LoginScreenVM.EquitySegChk)
                                    {
                                        MessageBox.Show(MessageTag.Alert_messages.LogIn_Reg, MessageTag.Alert_messages.Login_failure,
                                       MessageBoxButton.OK, MessageBoxImage.Information);
                                    }

                                }
                        }


                    }
                    else
                    {

                        // Declining sends the user back to the login screen with BOW login hidden
                        // and the BOW member and login fields enabled again. The window found
                        // above is used when there is one; otherwise a new one is created,
                        // positioned and registered.
                        if (loginScreen != null)
                        {
                            loginScreen.Owner = Application.Current.MainWindow;
                            LoginScreenVM.GETInstanceLogin.ToggleBowLogInVisibility = MessageTag.Order_Accepted_MsgTag.HIDE;
                            LoginScreenVM.GETInstanceLogin.ToggleLogInVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                            LoginScreenVM.GETInstanceLogin.ToggleLogOffVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                            LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                            LoginScreenVM.GETInstanceLogin.BowPasswordEnable = false;
                            LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = true;
                            LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = true;
                            LoginScreenVM.GETInstanceLogin.TwsVisibility = MessageTag.Order_Accepted_MsgTag.HIDE;
                            loginScreen.txt_twsChangePwd.Clear();
                            loginScreen.Show();
                            loginScreen.Focus();
                        }
                        else
                        {
                            loginScreen = new LoginScreen();
                            loginScreen.Owner = Application.Current.MainWindow;
                            loginScreen.Activate();
                            GetWindowsLocation(loginScreen);
                            LoginScreenVM.GETInstanceLogin.ToggleBowLogInVisibility = MessageTag.Order_Accepted_MsgTag.HIDE;
                            LoginScreenVM.GETInstanceLogin.ToggleLogInVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                            LoginScreenVM.GETInstanceLogin.ToggleLogOffVisibility = MessageTag.Order_Accepted_MsgTag.Show;
                            LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                            LoginScreenVM.GETInstanceLogin.BowPasswordEnable = false;
                            LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = true;
                            LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = true;
                            LoginScreenVM.GETInstanceLogin.TwsVisibility = MessageTag.Order_Accepted_MsgTag.HIDE;
                            loginScreen.Show();
                            AddInWindowsDict(loginScreen);
                        }

                        // Returning here skips the scrip subscription at the end of the method.
                        return;
                    }

                }
            }

           
            
            // Reached after success, unless a password change returned early, and after every
            // failure path except declining to continue.
            Subscribe_ZALVITRO_NSE_Scrip_INST();
        }

        /// <summary>
        /// With iterateMemory true, the default, every entry of
        /// MainWindowVM.GetInstance.ParentInstructionMemory is subscribed in turn, and the
        /// parameter is overwritten for each entry. With false, only the given model is used. A
        /// null main window or a null memory does nothing, and any exception is logged under the
        /// NSE_EQUITY tag rather than thrown.
        /// </summary>
        public static void Subscribe_ZALVITRO_NSE_Scrip_INST(bool iterateMemory = true,ParentInstructionModel parentInstructionModel=null)
        {
            try
            {

                if (iterateMemory)
                {
                    if (MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.ParentInstructionMemory != null)
                    {
                        foreach (var thiskey in MainWindowVM.GetInstance.ParentInstructionMemory)
                        {
                            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(thiskey.Key, out parentInstructionModel);
                            Subscribe_ZALVITRO_NSE_Scrip_INST_Logic(parentInstructionModel);
                        }
                    }
                }
                else
                {
                    Subscribe_ZALVITRO_NSE_Scrip_INST_Logic(parentInstructionModel);
                }
               
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MessageTag.Generic_MessageTag.NSE_EQUITY);


            }
        }

        /// <summary>
        /// For a ZALVITRO scrip, this subscribes the ZALVITRO code itself and also its NSE counterpart. For
        /// an NSE scrip, it subscribes only the NSE code, via a touchline request.
        /// </summary>
        private static void Subscribe_ZALVITRO_NSE_Scrip_INST_Logic(ParentInstructionModel temp)
        {
            try
            {
                // A null model or an empty ScripCode is skipped. ScripCode must parse as a number;
                // a non-numeric code throws, and the catch below logs it.
                if (temp != null && !string.IsNullOrEmpty(temp.ScripCode))
                {
                    long nse_equivalent_code = (long)-1;
                    // The exchange name is worked out from the numeric code. A ZALVITRO code takes
                    // its NSE counterpart from the first item of the returned tuple, and an NSE
                    // code is its own counterpart.
                    string exchange = CommonFunctions.GetExchangeFromScripcode(Convert.ToInt64(temp.ScripCode));
                    if (exchange == Enumerations.Exchange.ZALVITRO.ToString())
                    {
                        nse_equivalent_code = CommonFrontEnd.Common.CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(temp.ScripCode)).Item1;
                    }
                    else if (exchange == Enumerations.Exchange.NSE.ToString().ToUpper())
                    {
                        nse_equivalent_code = Convert.ToInt64(temp.ScripCode);
                    }
                    // Any code not on NSE is recorded in the master subscribe memory and in
                    // objSubscribedScripList, but no request is sent for it here. Only the NSE
                    // counterpart gets a touchline request below.
                    if (exchange != nameof(Exchange.NSE).ToUpper())
                    {
                        if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(Convert.ToInt32(temp.ScripCode))
                        && !objSubscribedScripList.ContainsKey(Convert.ToInt32(temp.ScripCode)))
                        {
                            SubscribeScrip eTouch = new SubscribeScrip();
                            eTouch.ScripCode_l = Convert.ToInt32(temp.ScripCode);
                            eTouch.UpdateFlag_s = 1;
                            SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(eTouch.ScripCode_l, eTouch);
                            SubscribedScripList(eTouch);
                        }

                    }

                    // nse_equivalent_code stays -1 when the exchange is neither ZALVITRO nor NSE, so no
                    // NSE touchline request is sent for it.
                    if (nse_equivalent_code != -1)
                    {
                        // The NSE code is requested only while NSESubCount is below 100 and the
                        // code is in neither subscription store; ScreenId 5 selects
                        // TouchlineMarketWatchID. With NSESubCount 99 and a new code 22, the code
                        // is stored, the count becomes 100 and the request goes out; the next new
                        // NSE code is skipped. The code is stored even when BOW is not logged in,
                        // in which case the touchline method sends nothing.
                        if (NSESubCount < 100 && !SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey((int)nse_equivalent_code)
                            && !objSubscribedScripList.ContainsKey(Convert.ToInt32(nse_equivalent_code)))
                        {
                            SubscribeScrip eTouch = new SubscribeScrip();
                            eTouch.ScripCode_l = (int)nse_equivalent_code;
                            eTouch.UpdateFlag_s = 1;
                            SubscribeScripMemory.objMasterSubscribeScrip.TryAdd((int)nse_equivalent_code, eTouch);
                            SubscribedScripList(eTouch);
                            BowProcessor processor = new BowProcessor();
                            processor.ProcessBOWBroadcastTouchlineRequest(nse_equivalent_code, 5);
                        }


                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MessageTag.Generic_MessageTag.NSE_EQUITY);


            }
        }

        /// <summary>
        /// Adds a scrip to objSubscribedScripList once, keyed by ScripCode_l; a null scrip or one
        /// already present changes nothing. Only new codes below 50000 count toward NSESubCount, so
        /// code 22 adds one and code 600000 adds none.
        /// </summary>
        public static void SubscribedScripList(SubscribeScrip s)
        {
            if (s != null && !objSubscribedScripList.ContainsKey(s.ScripCode_l))
            {
                objSubscribedScripList.Add(s.ScripCode_l, s);
                if (s.ScripCode_l < 50000)
                {
                    NSESubCount++;

                }
            }
        }
        //CHNAGE PASSWORD
        public void ProcessBowCHGPassword(BowCHGPasswordReply objCHGpassword)
        {
            // Puts the change-password outcome into StaticData.ReplyTextBox. On success, if
            // BowChgPWDFlag was set during logon, the PD chain that logon skipped is started (for
            // InstId below 50000 only) and the ChangePasswordBOW window is closed.
            if (objCHGpassword.ReplyCode == 0)
            {
                StaticData.ReplyTextBox = MessageTag.Order_Accepted_MsgTag.ChgPassSuccess;
                AppInfo.GETInstance.IsGraceLoggedIn = false;
                if (BowChgPWDFlag)
                {
                    if (AppInfo.GETInstance.InstId < 50000)
                    {
                        System.Threading.Thread.Sleep(500);
                        BowProcessor bowProcessor = new BowProcessor();
                        bowProcessor.BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Full);
                    }
                    ChangePasswordBOW ChgBowPwd = Application.Current.Windows
                        .OfType<ChangePasswordBOW>().FirstOrDefault();
                    ChgBowPwd.Close();
                }
                // Cleared on every successful reply, so a later successful change does not start
                // PD unless logon sets the flag again.
                BowChgPWDFlag = false;
            }
            else if (objCHGpassword.ReplyCode > 0)
            {
                // Reply code 1 builds a message around StaticData.Txtbx, and other positive codes
                // show the server's zero-padded error text. A negative code leaves the text
                // unchanged.
                if (objCHGpassword.ReplyCode == 1)
                {
                    StaticData.ReplyTextBox = MessageTag.Order_Accepted_MsgTag.ErrWhilechg + StaticData.Txtbx + MessageTag.Order_Accepted_MsgTag.APPLINE;
                }
                else
                {
                    StaticData.ReplyTextBox = System.Text.Encoding.ASCII.GetString(objCHGpassword.ErrorMsg).TrimEnd((char)0);
                }
            }

        }


        //EOD PD BOW

        public void ProcessEODPDUMS(EBowPDEndOfUMS objBowPDEOUMS)
        {
            // Moves the PD chain on when a PD type finishes: Full leads to Data, Data to
            // Incremental and Incremental to Specific, each after a 500 ms pause on the calling
            // thread. Nothing happens while AdminTradeViewVM.BowTradeSyncFlag is true or for an
            // unknown type. The end of Specific finishes the BOW login steps.
            if (objBowPDEOUMS.PDType == MessageTag.Market_Picture_Query_MessageTag.Full && !AdminTradeViewVM.BowTradeSyncFlag)
            {
                System.Threading.Thread.Sleep(500);
                BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Data);

            }
            else if (objBowPDEOUMS.PDType == MessageTag.Market_Picture_Query_MessageTag.Data && !AdminTradeViewVM.BowTradeSyncFlag)
            {
                System.Threading.Thread.Sleep(500);
                BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Incremental);
            }
            else if (objBowPDEOUMS.PDType == MessageTag.Market_Picture_Query_MessageTag.Incremental && !AdminTradeViewVM.BowTradeSyncFlag)
            {
                System.Threading.Thread.Sleep(500);
                BowPersonalDload(MessageTag.Market_Picture_Query_MessageTag.Specific);

            }
            else if (objBowPDEOUMS.PDType == MessageTag.Market_Picture_Query_MessageTag.Specific && !AdminTradeViewVM.BowTradeSyncFlag)
            {
                // Time-based order slicing starts only for a Trader role with equity connected;
                // the role is compared case-insensitively, and a null role never matches.
                // IsTimeBasedSlicingThreadCreated prevents a second start while it stays set.
                if (AppInfo.GETInstance.IsEqConnected && AppInfo.GETInstance.Role?.ToLower() == Role.Trader.ToString().ToLower()
                    && !AppInfo.GETInstance.IsTimeBasedSlicingThreadCreated)
                {
                    CommonFunctions.PrepareStartTimeBasedOrderSlicing();
                    CommonFunctions.StartTimeBasedOrderSlicing();
                    AppInfo.GETInstance.IsTimeBasedSlicingThreadCreated = true;
                }
                if(AppInfo.GETInstance.IsZalvitroTerminal)
                {
                    AppInfo.GETInstance.IsLoggedIN = true;
                }
                // The previous-login setting is looked up by "memberId,traderId" and stored in
                // InstTraderPrevLogin whatever its value.
                string loginKey = string.Format("{0},{1}", AppInfo.GETInstance.MemberId.ToString(), AppInfo.GETInstance.TraderId.ToString());
                string prevloggedinvalue = AppInfo.GETInstance.InstTraderPrevLogin = MainWindowVM.parser.GetSetting(MessageTag.Order_Accepted_MsgTag.BowLastloggedin, loginKey);
                if (prevloggedinvalue != null)
                {
                        // Enumerable.Range(20000, 20001) covers 20000 through 40000 inclusive, so
                        // member id 35000 matches and 40001 does not. A matching member with BOW
                        // logged in runs ProcessOnlyBOWActivity and passes
                        // ParkedOnlyBowAuthReponse to ProcessResponse, whether or not a previous
                        // login was found.
                        if (Enumerable.Range(20000, 20001).Contains(Convert.ToInt32(AppInfo.GETInstance.MemberId)))
                        {
                            if (AppInfo.GETInstance.IsBOWLoggedIN)
                            {
                                CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ProcessOnlyBOWActivity();
                                new CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor().ProcessResponse(CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor.ParkedOnlyBowAuthReponse);
                            }

                        }
                        else if (!AppInfo.GETInstance.IsSelfRegistered && !AppInfo.GETInstance.IsInstTerminal
                            && !AppInfo.GETInstance.IsINSTLoggedIN)
                        {
                            if (AppInfo.GETInstance.IsEqConnected || AppInfo.GETInstance.IsBOWLoggedIN)
                                CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                            else
                            {
                                if (LoginScreenVM.EquitySegChk)
                                {
                                    MessageBox.Show(MessageTag.Alert_messages.LogIn_PAss, MessageTag.Alert_messages.Login_failure,
                                   MessageBoxButton.OK, MessageBoxImage.Information);
                                }

                            }
                        }
                }
                else if (Enumerable.Range(20000, 20001).Contains(Convert.ToInt32(AppInfo.GETInstance.MemberId)))
                {
                    if (AppInfo.GETInstance.IsBOWLoggedIN)
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.ProcessOnlyBOWActivity();
                        new CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor().ProcessResponse(CommonFrontEnd.Processor.INST.INSTAuthenticationProcessor.ParkedOnlyBowAuthReponse);
                    }

                }

                // The NEquity segment is added to the scrip insert, order entry template and order
                // entry segment lists. Each is added only when BOW is allowed and logged in and
                // the segment is not already there, so repeated runs add no duplicates.
                if (AppInfo.GETInstance.IsBowAllowed && AppInfo.GETInstance.IsBOWLoggedIN && !ScripInsertUC_VM.SegmentLst.Contains(ScripSegment.NEquity.ToString()))
                    ScripInsertUC_VM.SegmentLst.Add(ScripSegment.NEquity.ToString());

                if(AppInfo.GETInstance.IsBowAllowed && AppInfo.GETInstance.IsBOWLoggedIN && !ScripListViewTemplate_VM.GetInstance.ScripSegmentLst.Contains(ScripSegment.NEquity.ToString()))
                    ScripListViewTemplate_VM.GetInstance.ScripSegmentLst.Add(ScripSegment.NEquity.ToString());

                if (AppInfo.GETInstance.IsBowAllowed && AppInfo.GETInstance.IsBOWLoggedIN && !OrderEntryUC_VM.SegmentLst.Contains(ScripSegment.NEquity.ToString()))
                    OrderEntryUC_VM.SegmentLst.Add(ScripSegment.NEquity.ToString());
            }

       
        }

        //BOW FO Related Messages

        public static void SendOrderRequest(object oBOWOrderRequest, int ReqMsgType, int RespMsgType)
        {
            if (oBOWOrderRequest != null)
                SendRequest(oBOWOrderRequest, ReqMsgType, RespMsgType);
        }

        //Broadcast subscribe
        public void ProcessBOWBroadcastRequest(long scripCode, int ScreenId)
        {
            // Subscribes the market picture for a scrip, but only while BOW is logged in. The
            // request goes straight to the listener, so the BowReqStatus gate does not apply, and
            // nothing is sent if the listener was never started.
            if (AppInfo.GETInstance.IsBOWLoggedIN)
            {
                BowMarketPictureQueryRequest _objHttpRequest = new BowMarketPictureQueryRequest();
                _objHttpRequest.KeyIdentifier = MessageTag.Generic_MessageTag.NSE_EQUITY;
                _objHttpRequest.Internaltoken = CommonFunctions.GetInternalToken(scripCode);
                // Codes below 500000 are sent as NSE and everything else as ZALVITRO. The same split is
                // repeated in the other broadcast and touchline request builders.
                if (scripCode < 500000)
                {
                    // For example, code 22 is sent with the NSE id and code 600000 with the
                    // ZALVITRO id.
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.NSE);
                }
                else
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.ZALVITRO);
                }

                _objHttpRequest.MarketID = Convert.ToInt32(Bow_MarketNamewithID.EQUITY);
                if (NseEqtListener != null)
                    NseEqtListener.SendToDLL(_objHttpRequest, (int)Bow_MessageType.BowMarketPictureRequestMessageType, (int)Bow_MessageType.BowBCastRequestMessageType);
            }
        }

        public void ProcessBOWUnSubscribeBroadcastRequest(long scripCode, int ScreenId)
        {
            // Sets the same request fields as the subscribe above; only the request message type
            // differs, and it asks for the market picture to be deleted.
            if (AppInfo.GETInstance.IsBOWLoggedIN)
            {
                BowMarketPictureQueryRequest _objHttpRequest = new BowMarketPictureQueryRequest();
                _objHttpRequest.KeyIdentifier = MessageTag.Generic_MessageTag.NSE_EQUITY;
                _objHttpRequest.Internaltoken = CommonFunctions.GetInternalToken(scripCode);
                if (scripCode < 500000)
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.NSE);
                }
                else
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.ZALVITRO);
                }

                _objHttpRequest.MarketID = Convert.ToInt32(Bow_MarketNamewithID.EQUITY);
                if (NseEqtListener != null)
                    NseEqtListener.SendToDLL(_objHttpRequest, (int)Bow_MessageType.BowMarketPictureRequestDeleteMessageType, (int)Bow_MessageType.BowBCastRequestMessageType);
            }
        }

        //Touchline subscribe
        public void ProcessBOWBroadcastTouchlineRequest(long scripCode, int ScreenId)
        {
            // Subscribes touchline data for one scrip while BOW is logged in. ScreenId picks the
            // market watch: 3 uses ParentTouchlineMarketWatchID, 4 uses
            // SplitTouchlineMarketWatchID, and anything else uses TouchlineMarketWatchID, such as
            // the 5 sent by the subscribe logic.
            if (AppInfo.GETInstance.IsBOWLoggedIN)
            {
                BowTouchLineQueryRequest _objHttpRequest = new BowTouchLineQueryRequest();
                _objHttpRequest.KeyIdentifier = MessageTag.Generic_MessageTag.NSE_EQUITY;
                _objHttpRequest.Internaltoken = CommonFunctions.GetInternalToken(scripCode);
                if (scripCode < 500000)
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.NSE);
                }
                else
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.ZALVITRO);
                }
                _objHttpRequest.MarketID = Convert.ToInt32(Bow_MarketNamewithID.EQUITY);
                _objHttpRequest.MarketWatchID = ScreenId == 3 ? AppInfo.GETInstance.ParentTouchlineMarketWatchID : ScreenId == 4 ? AppInfo.GETInstance.SplitTouchlineMarketWatchID : AppInfo.GETInstance.TouchlineMarketWatchID;

                // The listener is started here only if it has not been created yet.
                if (NseEqtListener == null)
                    StartNseEqtConnection();
                if (NseEqtListener != null)
                    NseEqtListener.SendToDLL(_objHttpRequest, (int)Bow_MessageType.BowTouchlineRequestMessageType, (int)Bow_MessageType.BowBCastRequestMessageType);
            }
        }
        public void ProcessBOWBroadcastRemoveTouchlineRequest(int ScreenId)
        {
            // Sends no token, exchange or market, only the market watch id chosen from ScreenId as
            // in the touchline request above.
            if (AppInfo.GETInstance.IsBOWLoggedIN)
            {
                BowTouchLineQueryRequest _objHttpRequest = new BowTouchLineQueryRequest();
                _objHttpRequest.KeyIdentifier = MessageTag.Generic_MessageTag.NSE_EQUITY;
                _objHttpRequest.MarketWatchID = ScreenId == 3 ? AppInfo.GETInstance.ParentTouchlineMarketWatchID : ScreenId == 4 ? AppInfo.GETInstance.SplitTouchlineMarketWatchID : AppInfo.GETInstance.TouchlineMarketWatchID;

                if (NseEqtListener != null)
                    NseEqtListener.SendToDLL(_objHttpRequest, (int)Bow_MessageType.BowRemoveTouchlineRequestMessageType, (int)Bow_MessageType.BowBCastRequestMessageType);
            }
        }
        public void RemoveTouchlineRequestWithScripCode(long scripCode, int ScreenId)
        {
            // Removes the touchline for one scrip. Unlike the other touchline methods, it always
            // uses TouchlineMarketWatchID, whatever ScreenId is passed.
            if (AppInfo.GETInstance.IsBOWLoggedIN)
            {
                BowTouchLineQueryRequest _objHttpRequest = new BowTouchLineQueryRequest();
                _objHttpRequest.KeyIdentifier = MessageTag.Generic_MessageTag.NSE_EQUITY;
                _objHttpRequest.Internaltoken = CommonFunctions.GetInternalToken(scripCode);
                if (scripCode < 500000)
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.NSE);
                }
                else
                {
                    _objHttpRequest.ExchangeID = Convert.ToInt32(Bow_ExchangeNamewithID.ZALVITRO);
                }
                _objHttpRequest.MarketID = Convert.ToInt32(Bow_MarketNamewithID.EQUITY);
                _objHttpRequest.MarketWatchID = AppInfo.GETInstance.TouchlineMarketWatchID;
                if (NseEqtListener != null)
                    NseEqtListener.SendToDLL(_objHttpRequest, (int)Bow_MessageType.BowRemoveTouchlineRequestMessageType, (int)Bow_MessageType.BowBCastRequestMessageType);
            }
        }

        private static void SendRequest(object objforDLL, int reqMsgType, int respMsgType)
        {

            // Sends only when no request is marked pending: the first call sets BowReqStatus and
            // hands the object to the listener. While the flag stays true, every later call shows
            // the order-in-progress warning, and the request is lost rather than queued.
            if (!BowReqStatus)
            {
                BowReqStatus = true;
                if (NseEqtListener != null)

                    NseEqtListener.SendToDLL(objforDLL, reqMsgType, respMsgType);
            }

            else
            {

                MessageBox.Show(MessageTag.Backoffice_MessageBoxMessageTag.OrderInProgress, MessageTag.Backoffice_MessageBoxMessageTag.BOW,

                 MessageBoxButton.OK, MessageBoxImage.Warning);

            }
        }


        //NSE Indices BOWRequest
        public static void ProcessNSEIndicesRequest(int IndexCode)
        {
            // Subscribes an index, with CNID built from the index code followed by the
            // Equal_Symbol tag. No BOW login check and no gate apply; only a started listener is
            // needed.
            BowIndicesRequest _objNSEIndicesSubRequest = new BowIndicesRequest();
            _objNSEIndicesSubRequest.CNID = IndexCode.ToString() + MessageTag.Generic_MessageTag.Equal_Symbol;
            if (NseEqtListener != null)
                NseEqtListener.SendToDLL(_objNSEIndicesSubRequest, (int)Bow_MessageType.BowNSENiftyIndicesRequest, BowIndicesBCastMessageType);
        }

        public static void ProcessNSEIndicesDeleteRequest(int IndexCode)
        {
            // Removes an index subscription built the same way, using the delete request type and
            // the same response type.
            BowIndicesRequest _objNSEIndicesUnSubRequest = new BowIndicesRequest();
            _objNSEIndicesUnSubRequest.CNID = IndexCode.ToString() + MessageTag.Generic_MessageTag.Equal_Symbol;
            if (NseEqtListener != null)
                NseEqtListener.SendToDLL(_objNSEIndicesUnSubRequest, (int)Bow_MessageType.BowNSENiftyIndicesDeleteRequest, BowIndicesBCastMessageType);
        }
    }
}
