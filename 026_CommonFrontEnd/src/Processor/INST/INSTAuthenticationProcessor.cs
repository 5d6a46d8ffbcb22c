/*
 * Handles the terminal's INST (institution) message traffic. Request methods fill in or build an
 * outbound message and hand it to SenderController.GetInstance.CheckAvailableMemory. Response
 * methods update shared state in SIngletonClass, MainWindowVM's dictionaries, MemoryManager and
 * the view models, then open or refresh windows. Login runs from ProcessLogonRequest into
 * ProcessResponse, which may divert to OpenPasswordWindow or OpenAdminRegistration;
 * ProcessChangePWDResponse and ProcessInstDealerRegistrationResponse later resume that chain
 * through the static SelfRegistrationFlag and IsSelfRegistered. Broker empanelment and
 * dealer-trader mapping send one request per reply, with view-model counters deciding when to send
 * the next and when to report totals. Other-terminal order and position replies move quantities
 * between pending, other-terminal and traded in InstructionMemory and
 * OtherTerminalInstructionMemory.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.PersonalDownload;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Login;
using CommonFrontEnd.Model.Order;
using System.Diagnostics;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.View.OtherTerminal;
using static CommonFrontEnd.Processor.INST.CommonStaticStrings;

namespace CommonFrontEnd.Processor.INST
{
    // The change-password window, not the processor of the same name.
    using ChangePassword = CommonFrontEnd.View.Login.ChangePassword;

    public partial class INSTAuthenticationProcessor : BaseRequest
    {
        /// <summary>
        /// Callback the other-terminal order screen can register. OtherTerminalOrderResponse passes
        /// it the added, altered or deleted instruction record so the displayed collection can
        /// follow. While it is null, that update is skipped, and for alterations and deletions the
        /// form clear and the reply text are skipped with it, since they sit inside the same null
        /// check.
        /// </summary>
        public static Action<MainInstructionModel> objAddOrUpdateOTCollection = null;
        /// <summary>
        /// Callback invoked by OtherTerminalPositionResponse with the stored position entry after a
        /// successful position reply. While it is null, no position collection is updated, but the
        /// dictionaries are still changed.
        /// </summary>
        public static Action<OTPositionModel> objAddOrUpdateOTPositionCollection = null;

        /// <summary>
        /// Captured from SynchronizationContext.Current when the class's static fields are first
        /// initialised, so it is the WPF dispatcher context only if that first use happens on the
        /// UI thread. OpenPasswordWindow marshals every window call through it with Send, which
        /// blocks the calling thread until the delegate has run.
        /// </summary>
        internal static SynchronizationContext uiContext = SynchronizationContext.Current;

        /// <summary>
        /// AUD flag of the most recent dealer registration request, written by
        /// ProcessEInstDealerRegistrationRequest. ProcessInstDealerRegistrationResponse reads it to
        /// choose between the addition handling and the alteration or active/inactive handling, so
        /// each reply is read against the flag of the last request sent.
        /// </summary>
        public static string AUDFlag = string.Empty;
        /// <summary>
        /// Raised when login diverts into the forced password change or into admin registration.
        /// ProcessInstDealerRegistrationResponse checks it together with IsInstTerminal and
        /// IsLoggedIN before marking the user self-registered.
        /// </summary>
        public static bool IsInstAuthResponse = false;
        //To show instruction type screen once for instadmin or instdealer
        public static bool InstPersonalDLoad = false;
        /// <summary>
        /// First character of the login reply's Filler2, kept only when login diverts to the forced
        /// password change. ProcessChangePWDResponse consumes it after a successful change:
        /// ADMIN_SELF_REGISTRATION opens admin registration, any other non-empty value starts the
        /// personal download, and the flag is then reset to empty so it acts once.
        /// </summary>
        public static string SelfRegistrationFlag = string.Empty;
        /// <summary>
        /// Gate for the only-BOW login path in ProcessResponse. It is true until the first
        /// successful reply from a source member in 20000 to 40000. After that, such replies fall
        /// through to the normal INST handling.
        /// </summary>
        public static bool IsOnlyBowFirstResponse = true;
        /// <summary>
        /// Last successful only-BOW authentication reply. It is stored after that reply's handling,
        /// including the recursive pass, has finished.
        /// </summary>
        public static EAuthenticationINSTResponse ParkedOnlyBowAuthReponse = null;
        /// <summary>
        /// Exchange timestamp of the first successful only-BOW reply, parsed with the
        /// yyyy.MM.dd-HH:mm:ss pattern. Its parts are copied into the terminal clock only when the
        /// hour is not 0.
        /// </summary>
        public static DateTime OnlyBOwTodaysDateTime;
        /// <summary>
        /// Live institution file settings. ProcessInstPersonalDLoadMasterDropDownResponse rebuilds
        /// this object from the first settings record, and ProcessInstitutionSettingsResponse
        /// updates it field by field when a save succeeds.
        /// </summary>
        public static INSTFilesettingsModel iNSTFilesettingsModel = null;
        /// <summary>
        /// Settings as edited but not yet confirmed. ProcessInstitutionSettingsResponse copies its
        /// fields into iNSTFilesettingsModel only when the save reply code is 0, so both objects
        /// must exist before that reply arrives.
        /// </summary>
        public static INSTFilesettingsModel dummyiNSTFilesettingsModel = null;

        /// <summary>
        /// Completes an INST login request with the client version number and blank timestamp,
        /// application name and IP fields, records that a login request is in flight, and queues
        /// it. The reply is handled by ProcessResponse.
        /// </summary>
        public void ProcessLogonRequest(EAuthenticationINSTRequest eAuthenticationINSTRequest)
        {
            // The leading "V" that AssignTitle gives VersionNo is removed before the conversion.
            eAuthenticationINSTRequest.VersionNumber = Convert.ToInt32(SIngletonClass.GETInstance.VersionNo?.TrimStart('V'));
            eAuthenticationINSTRequest.LocalTimeStamp = string.Empty;
            eAuthenticationINSTRequest.AppName = string.Empty;
            eAuthenticationINSTRequest.IP1 = string.Empty;
            eAuthenticationINSTRequest.IP2 = string.Empty;
            // This stays true until ProcessResponse handles a reply on the normal INST path, which
            // clears it.
            SIngletonClass.GETInstance.IsInstLoginRequestSent = true;
            SenderController.GetInstance.CheckAvailableMemory<EAuthenticationINSTRequest>(eAuthenticationINSTRequest);
        }

        /// <summary>
        /// Handles an INST authentication reply. The first reply from source member 20000 to 40000
        /// takes the only-BOW path. Every other reply, and that path's recursive re-entry, records
        /// the INST identity, role and exchange time. On reply code 0 it then marks the session
        /// logged in, saves settings, may divert to a password change or admin registration, starts
        /// the personal download and broadcasts. On a positive code it reopens the login screen or
        /// paces automatic retries.
        /// </summary>
        public void ProcessResponse(EAuthenticationINSTResponse eAuthenticationINSTResponse)
        {
            // Enumerable.Range(20000, 20001) yields 20000 through 40000 inclusive, so a
            // SourceMember of 40000 matches and 40001 does not. The check applies only while
            // IsOnlyBowFirstResponse is still true.
            if (Enumerable.Range(20000, 20001).Contains(eAuthenticationINSTResponse.SourceMember) && IsOnlyBowFirstResponse)
            {
                // Success on the only-BOW path. The gate is closed first, which is what lets the
                // recursive ProcessResponse call further down take the normal INST branch instead
                // of entering this block again.
                if (eAuthenticationINSTResponse.ReplyCode == 0 )
                {
                    IsOnlyBowFirstResponse = false;
                    // ParseExact with a null provider uses the current culture. A timestamp that
                    // does not match yyyy.MM.dd-HH:mm:ss throws FormatException, and nothing after
                    // this line runs for this reply.
                    OnlyBOwTodaysDateTime = DateTime.ParseExact
                        (eAuthenticationINSTResponse.ExchangeTimestamp, "yyyy.MM.dd-HH:mm:ss", null);
                    // An hour of 0, meaning any time from 00:00:00 to 00:59:59, leaves the
                    // terminal clock untouched. Any other hour copies the exchange time, to the
                    // second, into both the singleton's TodaysDateTime and the digital clock view
                    // model.
                    if (Convert.ToInt32(OnlyBOwTodaysDateTime.Hour) != 0)
                    {
                        SIngletonClass.GETInstance.TodaysDateTime = new DateTime(Convert.ToInt32(OnlyBOwTodaysDateTime.Year),
                            Convert.ToInt32(OnlyBOwTodaysDateTime.Month), Convert.ToInt32(OnlyBOwTodaysDateTime.Day),
                                Convert.ToInt32(OnlyBOwTodaysDateTime.Hour), Convert.ToInt32(OnlyBOwTodaysDateTime.Minute),
                                    Convert.ToInt32(OnlyBOwTodaysDateTime.Second));
                        CustomDigitalWindowVM.GetInstance.CustomTodaysTime = new DateTime(Convert.ToInt32(OnlyBOwTodaysDateTime.Year),
                                Convert.ToInt32(OnlyBOwTodaysDateTime.Month), Convert.ToInt32(OnlyBOwTodaysDateTime.Day),
                                    Convert.ToInt32(OnlyBOwTodaysDateTime.Hour), Convert.ToInt32(OnlyBOwTodaysDateTime.Minute),
                                        Convert.ToInt32(OnlyBOwTodaysDateTime.Second));
                    }
                    // SourceTrader values 0 and 200 mark a reply that needs no separate BOW logon.
                    // Any other value starts the NSE equity connection if no BowProcessor exists
                    // yet, and then sends a BOW logon request.
                    List<int> errorCodes = new List<int> { 0, 200 };
                    if (!errorCodes.Any(a => a == eAuthenticationINSTResponse.SourceTrader))
                    {
                        // The BowProcessor is created and connected only once; later replies reuse
                        // the existing instance and only send another logon request.
                        if (MainWindowVM.oBowProcessorRequest == null)
                        {
                            MainWindowVM.oBowProcessorRequest = new BowProcessor();
                            MainWindowVM.oBowProcessorRequest.StartNseEqtConnection();
                        }
                        if (MainWindowVM.oBowProcessorRequest != null)
                            MainWindowVM.oBowProcessorRequest.BowLogOnRequest();
                    }
                    else
                    {
                        // With no BOW logon needed, BOW is marked logged in and only-BOW activity
                        // is set up. The same reply then runs through ProcessResponse again.
                        // IsOnlyBowFirstResponse is already false, so that second pass performs
                        // the full INST login handling in the else branch.
                        SIngletonClass.GETInstance.IsBOWLoggedIN = true;
                        MainWindowVM.GetInstance.ProcessOnlyBOWActivity();
                        ProcessResponse(eAuthenticationINSTResponse);
                    }
                    // Stored after either branch, so on the recursive path it is written only
                    // after the whole INST login handling has returned.
                    ParkedOnlyBowAuthReponse = eAuthenticationINSTResponse;
                }
                else if (eAuthenticationINSTResponse.ReplyCode > 0 )
                {

                    // SingleOrDefault throws InvalidOperationException if more than one
                    // LoginScreen is open. With none open, a new one is created, activated, shown
                    // and registered in the window dictionary.
                    var loginScreen = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();

                    if (loginScreen != null)
                        loginScreen?.Focus();
                    else
                    {
                        loginScreen = new LoginScreen();
                        loginScreen.Activate();
                        loginScreen.Show();
                        CommonFunctions.AddInWindowsDict(loginScreen);
                    }
                    // The login fields are refilled from the LogInSection of the settings file so
                    // the user can retry with the saved member, trader, BOW user and password
                    // values.
                    LoginScreenVM.GETInstanceLogin.MemberID = MainWindowVM.parser.GetSetting(CommonConstants.LogInSection, CommonConstants.MemberID);
                    LoginScreenVM.GETInstanceLogin.TraderID = MainWindowVM.parser.GetSetting(CommonConstants.LogInSection, CommonConstants.TraderID);
                    LoginScreenVM.GETInstanceLogin.BOWUserID = MainWindowVM.parser.GetSetting(CommonConstants.LogInSection, CommonConstants.BowUserInd);
                    LoginScreenVM.GETInstanceLogin.Password = MainWindowVM.parser.GetSetting(CommonConstants.LogInSection, CommonConstants.Password);

                    // The message box is modal. The login controls are re-enabled,
                    // instsequencenumber is reset to 0 and the login screen refocused only after
                    // the user dismisses it.
                    MessageBox.Show(eAuthenticationINSTResponse.ReplyText, CommonConstants.errorHeader, MessageBoxButton.OK,
                              MessageBoxImage.Hand);
                    LoginScreenVM.GETInstanceLogin.txtLoginEnability = true;

                    LoginScreenVM.GETInstanceLogin.txtIsInstLoginEnability = true;
                    MainWindowVM.instsequencenumber = 0;
                    loginScreen?.Focus();
                }
            }
            else
            {
                // Normal INST path. The socket is treated as connected and the in-flight login
                // flag is cleared before the reply code is examined, so both also hold after a
                // rejected login.
                SIngletonClass.GETInstance.IsInstSocketConnected = true;
                SIngletonClass.GETInstance.IsInstLoginRequestSent = false;
                LoginScreenVM.GETInstanceLogin.txtIsInstLoginEnability = false;
                CommonMessagingWindowModel oCommonMessagingModel = new CommonMessagingWindowModel();
                // InstId and DealerId come from the reply's source member and trader. Later code
                // builds keys from them, such as InstId * 10000 + DealerId for dealer memory and
                // the empaneled broker list request.
                SIngletonClass.GETInstance.InstId = eAuthenticationINSTResponse.SourceMember;
                SIngletonClass.GETInstance.DealerId = eAuthenticationINSTResponse.SourceTrader;
                // IsLoggedIN is written False and saved here, so a rejected login leaves it False
                // on disk. Only the success branch rewrites it True.
                MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, CommonConstants.IsLoggedIN, CommonConstants.False);
                MainWindowVM.parser.SaveSettings();
                // NewRole is derived from the reply's role on every path; the INST terminal block
                // below repeats the same assignment.
                SIngletonClass.GETInstance.NewRole = CommonFunctions.GetRole(eAuthenticationINSTResponse.Role);
                if (SIngletonClass.GETInstance.IsInstTerminal)
                {
                    SIngletonClass.GETInstance.NewRole = CommonFunctions.GetRole(eAuthenticationINSTResponse.Role);
                    // On INST terminals the exchange timestamp is split on a space into date and
                    // time. The date is split on '-' and the time on ':', read in year-month-day
                    // and hour:minute:second order. A string without a space makes arr[1] throw
                    // IndexOutOfRangeException. Unlike the only-BOW path, an hour of 0 is applied
                    // here too.
                    if (!string.IsNullOrEmpty(eAuthenticationINSTResponse.ExchangeTimestamp))
                    {
                        string[] arr = eAuthenticationINSTResponse.ExchangeTimestamp.Split(' ');
                        string[] arrDate = arr[0].Split('-');
                        string[] arrTime = arr[1].Split(':');
                        SIngletonClass.GETInstance.TodaysDateTime = new DateTime(Convert.ToInt32(arrDate[0]),
                            Convert.ToInt32(arrDate[1]), Convert.ToInt32(arrDate[2]), Convert.ToInt32(arrTime[0]), Convert.ToInt32(arrTime[1]), Convert.ToInt32(arrTime[2]));
                        CustomDigitalWindowVM.GetInstance.CustomTodaysTime = new DateTime(Convert.ToInt32(arrDate[0]),
                        Convert.ToInt32(arrDate[1]), Convert.ToInt32(arrDate[2]), Convert.ToInt32(arrTime[0]), Convert.ToInt32(arrTime[1]), Convert.ToInt32(arrTime[2]));
                    }
                }
                // Success. The rights from the reply go to the institution rights view model, the
                // login view model and the screens before any login flag is raised.
                if (eAuthenticationINSTResponse.ReplyCode == 0)
                {
                    InstitutionAccessRightsViewModel.UserRights = eAuthenticationINSTResponse.Rights;
                    LoginScreenVM.UserAssignedRights = eAuthenticationINSTResponse.Rights;
                    LoginScreenVM.GETInstanceLogin.ISBowAllowedLogout();
                    MemoryManager.RightsInitializeToscreens(eAuthenticationINSTResponse.UserRights);
                    // IsLoggedIN is set only for ZALVITRO or INST terminals. The INST login,
                    // connected-after-login and server-connected flags are set for every terminal
                    // type.
                    if (SIngletonClass.GETInstance.IsZalvitroTerminal || SIngletonClass.GETInstance.IsInstTerminal)
                    {
                        SIngletonClass.GETInstance.IsLoggedIN = true;
                    }
                    SIngletonClass.GETInstance.IsINSTLoggedIN = true;
                    SIngletonClass.GETInstance.IsInstConnectedAfterLogin = true;
                    SIngletonClass.GETInstance.IsInstServerConnected = true;
                    MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, CommonConstants.IsLoggedIN, CommonConstants.True);
                    // The main window reference is refreshed from the open windows and is null if
                    // no MainWindow is open.
                    MainWindowVM.mwindow = Application.Current.Windows.OfType<MainWindow>().FirstOrDefault();
                    MainWindowVM.parser.SaveSettings();
                    // INST terminal. The institution member and trader ids and the four broadcast
                    // checkbox choices are saved to InitSection. The role, menus, rights and title
                    // are then set up, and the version is saved to the TWS ini path before the
                    // login screen is closed.
                    if (SIngletonClass.GETInstance.IsInstTerminal)
                    {
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.InstMemberId, SIngletonClass.GETInstance.InstId.ToString());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.InstTraderId, SIngletonClass.GETInstance.DealerId.ToString());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.EquityBroadCasting, LoginScreenVM.EquityBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.DerBroadCasting, LoginScreenVM.DerBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.CurBroadCasting, LoginScreenVM.CurBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.CmtyBroadCasting, LoginScreenVM.CommodityBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.SaveSettings();
                        LoginScreenVM.GETInstanceLogin.AssignInstTerminalRole();
                        MainWindowVM.GetInstance.UpdateInstMenuItem();
                        MainWindowVM.GetInstance.IntializeRightsForInstMenuItem();
                        MainWindowVM.AssignTitle();
                        MainWindowVM.parser.AddSetting(CommonConstants.MarketInfo, CommonConstants.Version, SIngletonClass.GETInstance.VersionNo);
                        MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                        var oLoginScreenLK = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                        if (oLoginScreenLK != null)
                        {
                            oLoginScreenLK.Close();
                        }
                        // Role is compared through ToString().Trim() with the InstDealer enum
                        // name, so surrounding spaces are ignored but letter case must match.
                        if ((SIngletonClass.GETInstance.Role.ToString().Trim() == UserType.InstDealer.ToString()))
                        {
                            SIngletonClass.GETInstance.IsSelfRegistered = true;
                        }
                        //if need to show ChangePassword window for DealerInst or DealerTerminal
                        if (!string.IsNullOrWhiteSpace(eAuthenticationINSTResponse.ResetPassword) &&
                            eAuthenticationINSTResponse.ResetPassword == LoginConstants.fourthLogin)
                        {
                            // Forced password change. The Filler2 flag is parked in
                            // SelfRegistrationFlag and the session is marked as a grace login. The
                            // method then returns before the login timer is stopped and before
                            // admin registration or the personal download.
                            // ProcessChangePWDResponse resumes from the saved flag once the
                            // password has been changed.
                            IsInstAuthResponse = true;
                            SelfRegistrationFlag = eAuthenticationINSTResponse.Filler2[0].ToString();
                            SIngletonClass.GETInstance.IsGraceLoggedIn = true;
                            MessageBox.Show(MessageConstants.passwordchange, MessageConstants.passwordChangeInfo,
                                MessageBoxButton.OK, MessageBoxImage.Information);
                            OpenPasswordWindow();
                            return;
                        }
                    }
                    else
                    {
                        // Non-INST terminals get the forced password change only when they are not
                        // also ZALVITRO terminals.
                        if (!string.IsNullOrWhiteSpace(eAuthenticationINSTResponse.ResetPassword) &&
                            eAuthenticationINSTResponse.ResetPassword == LoginConstants.fourthLogin && !
                            SIngletonClass.GETInstance.IsZalvitroTerminal)
                        {
                            // Same hand-off to the password window as on INST terminals. The early
                            // return also skips writing the per-user login key and updating the
                            // menu below.
                            IsInstAuthResponse = true;
                            SelfRegistrationFlag = eAuthenticationINSTResponse.Filler2[0].ToString();
                            SIngletonClass.GETInstance.IsGraceLoggedIn = true;
                            MessageBox.Show(MessageConstants.passwordchange, MessageConstants.passwordChangeInfo,
                                MessageBoxButton.OK, MessageBoxImage.Information);
                            OpenPasswordWindow();
                            return;
                        }
                        // The per-user key is the IsLoggedIN constant followed by MemberId and
                        // TraderId with no separator. For member 123 and trader 45 it is that
                        // constant followed by 12345.
                        MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, string.Concat(CommonConstants.IsLoggedIN,
                            SIngletonClass.GETInstance.MemberId.ToString(), SIngletonClass.GETInstance.TraderId.ToString()),
                            CommonConstants.True);
                        MainWindowVM.parser.SaveSettings();
                        MainWindowVM.GetInstance.UpdateInstMenuItem();
                    }
                    // The retry counter and the login timer are cleared only on success. On
                    // rejection, the failure branch uses the counter to pace automatic retries.
                    SIngletonClass.GETInstance.AutoInstRequestCount = 0;
                    if (CommonFunctions.InstLogintimer != null)
                    {
                        CommonFunctions.InstLogintimer.Stop();
                    }
                    // Second Filler2 character, when present. Character 30 marks the dealer
                    // active. Character 31 marks it inactive and shows the SuperAdminInactive
                    // message. Any other value, or a one-character Filler2, leaves IsActiveDealer
                    // as it was.
                    if ((eAuthenticationINSTResponse.Filler2.Count() > 1) && eAuthenticationINSTResponse.Filler2[1] == (char) 30)
                    {
                        MainWindowVM.IsActiveDealer = true;
                    }
                    else if ((eAuthenticationINSTResponse.Filler2.Count() > 1) && eAuthenticationINSTResponse.Filler2[1] == (char) 31)
                    {
                        MainWindowVM.IsActiveDealer = false;
                        MessageBox.Show(MessageConstants.SuperAdminInactive, MessageConstants.MessageTitle, MessageBoxButton.OK);
                    }

                    //check if need to show Criteria screens for DealerInst or DealerTerminals
                    if (eAuthenticationINSTResponse.Filler2[0].ToString() == ADMIN_SELF_REGISTRATION)
                    {
                        // Reached when the first Filler2 character is ADMIN_SELF_REGISTRATION.
                        // DealerId 200 marks the user registered, shows the admin registration and
                        // dealer menus, and starts the personal download. Any other dealer id
                        // opens admin registration instead; its successful registration reply
                        // later starts the download.
                        if (SIngletonClass.GETInstance.DealerId == 200)
                        {
                            SIngletonClass.GETInstance.IsSelfRegistered = true;
                            MainWindowVM.MenuItemAdminRegistrationvisiblity = AppType.Visible;
                            MainWindowVM.MenuItemAddDealerTraderVisibility = AppType.Visible;
                            MainWindowVM.MenuItemDealerTraderVisibility = AppType.Visible;
                            InstitutionPersonalDownload();
                        }
                        else
                        {
                            OpenAdminRegistration();
                        }
                    }
                    else
                    {
                        // Any other first Filler2 character marks the user self-registered and
                        // starts the download directly.
                        SIngletonClass.GETInstance.IsSelfRegistered = true;
                        InstitutionPersonalDownload();
                    }

                    // INST admins and dealers also get the BEAD menu refresh and the regulatory
                    // file date check. Both comparisons ignore letter case.
                    if (
                        (SIngletonClass.GETInstance.Role.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower()) ||
                        (SIngletonClass.GETInstance.Role?.ToLower() == Enumerations.Role.InstDealer.ToString().ToLower()))
                    {
                        MainWindowVM.MenuItemBeadopenorupdatedfunctionality();
                        MainWindowVM.CheckRegulatoryFileDate();
                    }
                    // Broadcast starts last, after rights, menus and the personal download have
                    // been set up.
                    if (SIngletonClass.GETInstance.IsInstTerminal)
                        MainWindowVM.GetInstance.StartBroadCast();
                }
                else if (eAuthenticationINSTResponse.ReplyCode > 0)
                {
                    // Rejection with a positive code; a negative code matches neither branch, so
                    // only the flags set before the reply-code check take effect. On INST
                    // terminals the institution ids and broadcast choices are still saved, so the
                    // reopened login screen is refilled from InitSection.
                    if (SIngletonClass.GETInstance.IsInstTerminal)
                    {
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.InstMemberId, SIngletonClass.GETInstance.InstId.ToString());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.InstTraderId, SIngletonClass.GETInstance.DealerId.ToString());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.EquityBroadCasting, LoginScreenVM.EquityBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.DerBroadCasting, LoginScreenVM.DerBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.CurBroadCasting, LoginScreenVM.CurBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.AddSetting(CommonConstants.InitSection, CommonConstants.CmtyBroadCasting, LoginScreenVM.CommodityBrdChk.ToString().ToUpper());
                        MainWindowVM.parser.SaveSettings();
                        var oLoginScreenInst = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                        if (oLoginScreenInst != null)
                            oLoginScreenInst?.Focus();
                        else
                        {
                            oLoginScreenInst = new LoginScreen();
                            oLoginScreenInst.Activate();
                            oLoginScreenInst.Show();
                            CommonFunctions.AddInWindowsDict(oLoginScreenInst);
                        }
                        LoginScreenVM.GETInstanceLogin.MemberID = MainWindowVM.parser.GetSetting(CommonConstants.InitSection, CommonConstants.InstMemberId);
                        LoginScreenVM.GETInstanceLogin.TraderID = MainWindowVM.parser.GetSetting(CommonConstants.InitSection, CommonConstants.InstTraderId);

                        // Modal error. The login controls are re-enabled, the sequence number is
                        // reset and the login screen refocused once it is dismissed.
                        MessageBox.Show(eAuthenticationINSTResponse.ReplyText, CommonConstants.errorHeader, MessageBoxButton.OK, MessageBoxImage.Hand);
                        LoginScreenVM.GETInstanceLogin.txtLoginEnability = true;
                        LoginScreenVM.GETInstanceLogin.txtIsInstLoginEnability = true;
                        MainWindowVM.instsequencenumber = 0;
                        oLoginScreenInst?.Focus();
                    }
                    else
                    {
                        // Non-INST terminal. A connected equity trader first recalculates the
                        // quantities for time-based slicing instructions, whatever the retry
                        // state.
                        if (
                            SIngletonClass.GETInstance.IsEqConnected &&
                            SIngletonClass.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
                        {
                            MainWindowVM.GetInstance.CalculateQtyForTimeBasedSlicingInstruction();
                        }
                        // AutoInstRequestCount paces silent retries. At 1 or 2 it checks BOLT
                        // admin registration when equity is connected and increments. At 3 it
                        // becomes 4 and starts another automatic request, and from 4 upward
                        // nothing more happens. Starting at 1, three rejections go 1 to 2, 2 to 3,
                        // then 3 to 4 with a new request. Only a count of 0 shows the reply text
                        // to the user.
                        if (SIngletonClass.GETInstance.AutoInstRequestCount > 0)
                        {
                            if (SIngletonClass.GETInstance.AutoInstRequestCount > 2)
                            {
                                if (SIngletonClass.GETInstance.AutoInstRequestCount == 3)
                                {
                                    SIngletonClass.GETInstance.AutoInstRequestCount++;
                                    CommonFunctions.IntiateAutoInstRequest();
                                }
                            }
                            else
                            {
                                if (SIngletonClass.GETInstance.IsEqConnected)
                                {
                                    MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                                }
                                SIngletonClass.GETInstance.AutoInstRequestCount++;
                            }
                        }
                        else
                        {
                            MessageBox.Show(eAuthenticationINSTResponse.ReplyText, CommonConstants.errorHeader,
                                                 MessageBoxButton.OK, MessageBoxImage.Hand);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Puts a blank local timestamp on the logoff request and queues it. The reply is handled
        /// by ProcessInstLogOffResponse.
        /// </summary>
        public void ProcessInstLogOffRequest(ELogOffINSTRequest eLogOffINSTRequest)
        {
            eLogOffINSTRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<ELogOffINSTRequest>(eLogOffINSTRequest);
        }

        /// <summary>
        /// Handles the INST logoff reply. A non-zero reply code is shown, but logoff continues
        /// either way. INST terminals reset their login state, save it and terminate the processes.
        /// Other terminals save their settings and issue close requests.
        /// </summary>
        public void ProcessInstLogOffResponse(ELogOffINSTResponse eLogOffINSTResponse)
        {
            LoginScreenVM.GETInstanceLogin.txtIsInstLoginEnability = false;
            CommonMessagingWindowModel oCommonMessagingModel = new CommonMessagingWindowModel();
            if (eLogOffINSTResponse.ReplyCode != 0)
            {
                MessageBox.Show(CommonConstants.errorexWhileceptionInI + eLogOffINSTResponse.ReplyText, CommonConstants.errorHeader, MessageBoxButton.OK, MessageBoxImage.Hand);
            }

            SIngletonClass.GETInstance.IsINSTLoggedIN = false;
            LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
            // INST terminal. Login flags, menus and title are reset and the login screen is closed
            // before the settings are saved and the processes are killed below.
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                SIngletonClass.GETInstance.IsLoggedIN = false;
                LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                LoginScreenVM.GETInstanceLogin.ISBowAllowedLogout();
                MainWindowVM.GetInstance.UpdateInstMenuItem();
                MainWindowVM.AssignTitle();
                var objLoginScreenWindow = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
                if (objLoginScreenWindow != null)
                {
                    objLoginScreenWindow.Close();
                }
                MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, CommonConstants.IsLoggedIN, CommonConstants.False);
                MainWindowVM.parser.SaveSettings();
                // On an INST terminal, logoff ends by killing the process named by TALRELIAName and
                // then this process, so the login state must be saved before this point.
                Process myProc = new Process();
                // GetProcessesByName returns an empty array when no such process runs, so
                // FirstOrDefault gives null and that kill is skipped.
                myProc = Process.GetProcessesByName(MainWindowVM.TALRELIAName).FirstOrDefault();
                if (myProc != null)
                    myProc.Kill();
                Process.GetCurrentProcess().Kill();
                myProc = Process.GetProcessesByName(MainWindowVM.ExeProcessName).FirstOrDefault();
                if (myProc != null)
                    myProc.Kill();
                Process.GetCurrentProcess().Kill();
            }
            else
            {
                // Non-INST terminal. The settings are saved before any close request is generated.
                MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, CommonConstants.IsLoggedIN + SIngletonClass.GETInstance.MemberId.ToString()
                                                        + SIngletonClass.GETInstance.TraderId.ToString(), CommonConstants.True);
                MainWindowVM.parser.AddSetting(CommonConstants.LogInSection, CommonConstants.IsLoggedIN, CommonConstants.True);
                MainWindowVM.parser.SaveSettings();
                // With BOW also logged in, its close request is generated before the general close
                // request.
                if (SIngletonClass.GETInstance.IsBOWLoggedIN)
                {
                    MainWindowVM.GenerateBowCloseRequest();
                    MainWindowVM.GenerateCloseRequest();
                }
                else
                {
                    MainWindowVM.GenerateCloseRequest();
                }
            }
        }

        /// <summary>
        /// Starts admin registration. The selected dealer is cleared and IsSelfRegistered is set
        /// false. That is what makes ProcessInstDealerRegistrationResponse, on the first successful
        /// registration reply, mark the user registered, show the completion message and start the
        /// personal download.
        /// </summary>
        private static void OpenAdminRegistration()
        {
            IsInstAuthResponse = true;
            AddEditDealerTraderRegistrationVM.GetInstance._selectedDealerIdentifier = null;
            SIngletonClass.GETInstance.IsSelfRegistered = false;
            MainWindowVM.GetInstance.AdminRegistrationclick(null);
        }

        /// <summary>
        /// Finds or creates the ChangePassword window and shows it modally, owned by the main
        /// window. Every window access goes through uiContext.Send, so the method can be called
        /// from a non-UI thread. Because Send is synchronous and ShowDialog blocks, the method
        /// returns only after the dialog has closed, and the window dictionary is updated after
        /// that.
        /// </summary>
        public void OpenPasswordWindow()
        {
            ChangePassword changePassword = null;
            uiContext.Send((ignore) =>
            {
                // Run on the WPF thread
                changePassword = Application.Current.Windows.OfType<ChangePassword>().FirstOrDefault();
            }, null);

            // An existing window is focused, its current-password box focused and its owner reset.
            // ShowDialog is called only if it is not already visible, so a dialog that is already
            // showing is just brought forward.
            if (changePassword != null)
            {
                uiContext.Send((ignore) =>
                {
                    changePassword.Focus();
                }, null);

                uiContext.Send((ignore) =>
                {
                    changePassword.txtcurrentpwd.Focus();
                }, null);

                uiContext.Send((ignore) =>
                {
                    changePassword.Owner = Application.Current.MainWindow;
                }, null);

                if (!changePassword.IsVisible)
                    uiContext.Send((ignore) =>
                    {
                        changePassword.ShowDialog();
                    }, null);
            }
            else
            {
                // New window. It is created, owned by the main window, activated and focused on
                // the current-password box, then shown modally. Each step is a separate Send, so
                // the steps run on the UI thread in this order.
                uiContext.Send((ignore) =>
                {
                    changePassword = new ChangePassword();
                }, null);
                uiContext.Send((ignore) =>
                {
                    changePassword.Owner = Application.Current.MainWindow;
                }, null);
                uiContext.Send((ignore) =>
                {
                    changePassword.Activate();
                }, null);
                uiContext.Send((ignore) =>
                {
                    changePassword.txtcurrentpwd.Focus();
                }, null);
                uiContext.Send((ignore) =>
                {
                    changePassword.ShowDialog();
                }, null);
            }

            // remove window from windows dictionary. works in both cases
            CommonFunctions.RemoveFromWindowsDict(changePassword?.Name);
            CommonFunctions.AddInWindowsDict(changePassword);
        }

        /// <summary>
        /// Starts the institution personal download on a separate thread after showing the
        /// PersonalDownload window where needed and turning on the progress bar. InstPersonalDLoad
        /// is raised before anything else.
        /// </summary>
        public void InstitutionPersonalDownload()
        {
            InstPersonalDLoad = true;

            // INST terminal. The download window is always shown. For an InstAdmin the welcome
            // text and the INST/TWS labels are set for the INST view first.
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                PersonalDownload personalDLoad = new PersonalDownload();
                if(SIngletonClass.GETInstance.Role.ToString() == UserType.InstAdmin.ToString())
                {
                    PersonalDLoadLabels.GetInstance.WelcomeMsg = UserType.InstAdmin.ToString();
                    PersonalDLoadLabels.GetInstance.IsInstTerminal = MessageConstants.moreThanZero;
                    PersonalDLoadLabels.GetInstance.IsTWSTerminal = MessageConstants.lessThanZero;
                }

                personalDLoad.Activate();
                personalDLoad.Show();
                CommonFunctions.AddInWindowsDict(personalDLoad);

                // The progress bar is turned on before the thread starts. The thread runs
                // PersonalDLoadLabels.PrcoessInstPersonalDownload and, as a new Thread, is a
                // foreground thread by default, so it can keep the process alive until it ends.
                MainWindowVM.LoadNPProgressBar(true);
                Thread newThread = new Thread(PersonalDLoadLabels.PrcoessInstPersonalDownload);
                newThread.Name = "INST Personal Download Data";
                newThread.Start();
            }
            else
            { 
                // Non-INST terminal. For an InstAdmin the labels are set for the TWS view. The
                // window is shown only when the settings hold no previous-login entry for this
                // member and trader, and the download thread starts either way.
                PersonalDownload personalDLoad = new PersonalDownload();
                if (SIngletonClass.GETInstance.Role.ToString() == UserType.InstAdmin.ToString())
                {
                    PersonalDLoadLabels.GetInstance.WelcomeMsg = UserType.InstDealer.ToString();
                    PersonalDLoadLabels.GetInstance.IsInstTerminal = MessageConstants.lessThanZero;
                    PersonalDLoadLabels.GetInstance.IsTWSTerminal = MessageConstants.moreThanZero;
                }
                // The settings key is the InstTraderPrevLogin format filled with MemberId and
                // TraderId. The value read is also stored in the singleton's InstTraderPrevLogin.
                string prevLogin = string.Format(CommonConstants.InstTraderPrevLogin, SIngletonClass.GETInstance.MemberId.ToString(),
                        SIngletonClass.GETInstance.TraderId.ToString());
                string currentLogin = SIngletonClass.GETInstance.InstTraderPrevLogin = MainWindowVM.parser.GetSetting
                    (CommonConstants.LogInSection, prevLogin);

                if (currentLogin == null)
                {
                    personalDLoad.Activate();
                    personalDLoad.Show();
                    CommonFunctions.AddInWindowsDict(personalDLoad);
                }

                MainWindowVM.LoadNPProgressBar(true);
                Thread newThread = new Thread(PersonalDLoadLabels.PrcoessInstPersonalDownload);
                newThread.Name = "INST Personal Download Data";
                newThread.Start();
            }
          
        }

        /// <summary>
        /// Puts a blank local timestamp on a change-password request and queues it.
        /// ProcessChangePWDResponse handles the reply.
        /// </summary>
        public void ProcessChangePWDRequest(EChangePWDINSTRequest oEChangePWDINSTRequest)
        {
            oEChangePWDINSTRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EChangePWDINSTRequest>(oEChangePWDINSTRequest);
        }

        /// <summary>
        /// Routes a change-password reply. For change_password replies, the code and text go to the
        /// login-context or the trade-menu callback, chosen by SIngletonClass.passwordreset. A
        /// successful login-context change ends the grace login and resumes the step parked by
        /// ProcessResponse, while a failed one reopens the password window. admin_password_reset
        /// replies only set the admin reset screen's reply text.
        /// </summary>
        public void ProcessChangePWDResponse(EChangePWDINSTResponse eEChangePWDResponse)
        {
            if (eEChangePWDResponse.ResetPassword == CommonConstants.change_password)
            {
                ChangePasswordReply oChangePasswordReply = new ChangePasswordReply();
                // Convert.ToInt16 throws OverflowException for reply codes outside -32768 to
                // 32767.
                oChangePasswordReply.ReplyCode = Convert.ToInt16(eEChangePWDResponse.ReplyCode);
                oChangePasswordReply.ReplyMsg = eEChangePWDResponse.ReplyText;
                // passwordreset is lower-cased before the comparison, so it must not be null. The
                // Login value routes the reply to ChangePassordResAction and any other value to
                // TradePasswordResetAction. A callback that is not set drops the reply.
                if (SIngletonClass.GETInstance.passwordreset.ToLower() == CommonConstants.Login)
                {
                    if (MemoryManager.ChangePassordResAction != null)
                    {
                        MemoryManager.ChangePassordResAction(oChangePasswordReply);
                    }
                }
                else
                {
                    if (MemoryManager.TradePasswordResetAction != null)
                    {
                        MemoryManager.TradePasswordResetAction(oChangePasswordReply);
                    }
                }
                if (eEChangePWDResponse.ReplyCode == 0)
                {
                    // Trade-menu success. The reply text depends on
                    // btnChangeDefaultPasswordEnabled, which is compared with the string "False"
                    // that false.ToString() produces.
                    if (SIngletonClass.GETInstance.passwordreset.ToLower() == CommonConstants.TradeMenu)
                    {
                        if (TraderPasswordResetVM.btnChangeDefaultPasswordEnabled == false.ToString())
                            TraderPasswordResetVM.txtReply = MessageConstants.TradePasswordChangedSuccessfully;
                        else
                            TraderPasswordResetVM.txtReply = MessageConstants.TradePasswordChangedSuccesswithDifferntPwd;
                    }
                    else
                    {
                        // Login-context success. The grace flag is cleared, and a non-empty
                        // SelfRegistrationFlag is consumed once: both branches reset it to empty,
                        // so a later password change does not repeat the step.
                        SIngletonClass.GETInstance.IsGraceLoggedIn = false;
                        if (!string.IsNullOrEmpty(INSTAuthenticationProcessor.SelfRegistrationFlag))
                        {
                            if (!string.IsNullOrWhiteSpace(INSTAuthenticationProcessor.SelfRegistrationFlag) &&
                                INSTAuthenticationProcessor.SelfRegistrationFlag == ADMIN_SELF_REGISTRATION)
                            {
                                OpenAdminRegistration();
                                INSTAuthenticationProcessor.SelfRegistrationFlag = string.Empty;
                            }
                            else
                            {
                                SIngletonClass.GETInstance.IsSelfRegistered = true;
                                INSTAuthenticationProcessor.SelfRegistrationFlag = string.Empty;
                                InstitutionPersonalDownload();
                            }
                        }
                    }
                }
                
                else
                {
                    // Failed login-context change: the password window is reopened so the user can
                    // retry. A failed trade-menu change gets no extra handling here beyond the
                    // callback above.
                    if (SIngletonClass.GETInstance.passwordreset.ToLower() == CommonConstants.Login)
                    {
                        OpenPasswordWindow();
                    }
                }
            }
            else if (eEChangePWDResponse.ResetPassword == CommonConstants.admin_password_reset)
            {
                AdmDealerPasswordResetVM.getInstance.txtReply = eEChangePWDResponse.ReplyText;
            }
        }

        /// <summary>
        /// Saves the request's AUD flag for the reply handler, blanks the local timestamp and
        /// queues the registration request.
        /// </summary>
        public void ProcessEInstDealerRegistrationRequest(EInstDealerRegistrationRequest eInstDealerRegistrationRequest)
        {
            AUDFlag = eInstDealerRegistrationRequest.AUDFlag;
            eInstDealerRegistrationRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstDealerRegistrationRequest>(eInstDealerRegistrationRequest);
        }

        /// <summary>
        /// Applies a dealer registration reply. On success it may finish admin self-registration.
        /// It then updates DealerMemory on INST terminals (key InstId * 10000 + DealerId) or
        /// TraderMemory for the Admin role (key MemberId * 100000 + DealerId) from entries held in
        /// MemoryManager.DummyDealerTraderMemory, and refreshes the dealer-trader views. A null
        /// reply or non-zero code only sets IsDealerInfoSubmited.
        /// </summary>
        public void ProcessInstDealerRegistrationResponse(EInstDealerRegistrationResponse eInstDealerRegistrationResponse)
        {
            AddEditDealerTraderRegistrationVM.GetInstance.IsDealerInfoSubmited = true;
            if (eInstDealerRegistrationResponse != null && eInstDealerRegistrationResponse.ReplyCode == 0)
            {
                // First successful reply after OpenAdminRegistration. IsSelfRegistered is false
                // only then, so the completion message and the personal download happen once.
                if (!SIngletonClass.GETInstance.IsSelfRegistered)
                {
                    SIngletonClass.GETInstance.IsSelfRegistered = true;
                    AddEditDealerTraderRegistrationVM.GetInstance.Initializer();
                    MessageBox.Show(MessageConstants.CompleteAdminRegisteraion,
                        MessageConstants.MessageTitle, MessageBoxButton.OK, MessageBoxImage.Information);
                    InstitutionPersonalDownload();
                }

                int DealerId = Convert.ToInt32(eInstDealerRegistrationResponse.DealerID);
                if (SIngletonClass.GETInstance.IsInstTerminal)
                {
                    // For example, InstId 25 and DealerId 7 give key 250007. With DealerId 0 the
                    // entry also updates the singleton's institution name, short name and internal
                    // id.
                    var key = SIngletonClass.GETInstance.InstId * 10000 + DealerId;
                    // Addition. The pop-up names the dealer from the DealerMemory entry under this
                    // key, after which that entry is removed and the dealer list is reloaded with
                    // 0.
                    if (AUDFlag == AUD_ADDITION)
                    {
                        string message = "Dealer Trader " + DealerId.ToString() + " : " + MainWindowVM.GetInstance.DealerMemory[key].DealerName + " Added Successfully";
                        PopUpWindow(message, MessageConstants.MessageTitle, true);
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                        {
                            MainWindowVM.GetInstance.DealerMemory.Remove(key);
                        }
                        DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(0);
                        DealerTraderViewModel.GetInstance.ReplyMessage = MessageConstants.Submitted;
                    }
                    else if (AUDFlag == AUD_ALTERATION || AUDFlag == AUD_ACTIVE_INACTIVE)
                    {
                        // Alteration or active/inactive. An existing DealerMemory entry is
                        // replaced by the DummyDealerTraderMemory entry under the same key, which
                        // must also exist. The message shown depends on the view's IsActive and
                        // IsSuspended flags and on whether the submit button started the change.
                        AddEditDealerTraderRegistrationVM.GetInstance.Clear();
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                        {
                            MainWindowVM.GetInstance.DealerMemory[key] = MemoryManager.DummyDealerTraderMemory[key];
                            AddEditDealerTraderRegistrationVM.GetInstance.Initializer();
                            DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(key);
                            if (DealerId == 0)
                            {
                                SIngletonClass.GETInstance.InstName = MemoryManager.DummyDealerTraderMemory[key].InstituteName;
                                SIngletonClass.GETInstance.ShortName = MemoryManager.DummyDealerTraderMemory[key].ShortName;
                                SIngletonClass.GETInstance.InternalID = MemoryManager.DummyDealerTraderMemory[key].InternalID;
                                DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.DealerMemory[key].InstituteName
                                                                        + " Institution Information Is Updated Successfully";
                            }                                    
                            else
                            {
                                // The active or suspended message is shown only when the change
                                // did not come from the submit button. A submit-button change, or
                                // neither flag set, gives the details-updated message and clears
                                // isSubmitButtonClick.
                                if (DealerTraderViewModel.GetInstance.IsActive && !AddEditDealerTraderRegistrationVM.GetInstance.isSubmitButtonClick)
                                {
                                    string message = "Dealer : " + DealerId.ToString() + " - " + MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                + " is now Active";
                                    PopUpWindow(message, MessageConstants.MessageTitle, true);
                                    DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                                + " Is Now Active";
                                }
                                else if (DealerTraderViewModel.GetInstance.IsSuspended && !AddEditDealerTraderRegistrationVM.GetInstance.isSubmitButtonClick)
                                {
                                    string message = "Dealer : " + DealerId.ToString() + " - " + MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                + " is now Suspended";
                                    PopUpWindow(message, MessageConstants.MessageTitle, true);
                                    DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.DealerMemory[key].DealerName 
                                                                + " Is Now Suspended";
                                }
                                else
                                {
                                    string message = "Dealer : " + DealerId.ToString() + " - " + MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                + " details updated successfully";
                                    PopUpWindow(message, MessageConstants.MessageTitle, true);
                                    DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                                + " Details Updated Successfully";
                                    AddEditDealerTraderRegistrationVM.GetInstance.isSubmitButtonClick = false;
                                }
                            }
                        }
                        else
                        {
                            // The key is not yet in DealerMemory. An entry held under -1 is used
                            // first: it is stamped with the computed key and dealer id and added
                            // under that key. ContainsKey was false just above, so this Add cannot
                            // hit an existing key.
                            if (MemoryManager.DummyDealerTraderMemory.ContainsKey(-1))
                            {
                                //Added SourceMember as Instituion ID and SourceTrader as Dealer ID for Identifier 
                                MemoryManager.DummyDealerTraderMemory[-1].Identifier = key;
                                MemoryManager.DummyDealerTraderMemory[-1].DealerTraderId = DealerId;
                                MainWindowVM.GetInstance.DealerMemory.Add(key, MemoryManager.DummyDealerTraderMemory[-1]);
                                string message = "Dealer Trader " + DealerId.ToString() + " : " + MainWindowVM.GetInstance.DealerMemory[key].DealerName
                                                + " Added Successfully";
                                PopUpWindow(message, MessageConstants.MessageTitle, true);
                            }
                            else
                            {
                                //Added SourceMember as Instituion ID and SourceTrader as Dealer ID for Identifier 
                                MemoryManager.DummyDealerTraderMemory[key].Identifier = key;
                                MemoryManager.DummyDealerTraderMemory[key].DealerTraderId = DealerId;
                                // DealerId 0 refreshes the singleton's institution name, short
                                // name and internal id from the held entry before it is stored in
                                // DealerMemory.
                                if (DealerId == 0)
                                {
                                    SIngletonClass.GETInstance.InstName = MemoryManager.DummyDealerTraderMemory[key].InstituteName;
                                    SIngletonClass.GETInstance.ShortName = MemoryManager.DummyDealerTraderMemory[key].ShortName;
                                    SIngletonClass.GETInstance.InternalID = MemoryManager.DummyDealerTraderMemory[key].InternalID;
                                }

                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                                    MainWindowVM.GetInstance.DealerMemory[key] = MemoryManager.DummyDealerTraderMemory[key];
                                else
                                    MainWindowVM.GetInstance.DealerMemory.Add(key, MemoryManager.DummyDealerTraderMemory[key]);
                            }
                            // Both cases end by showing the server reply text on the registration
                            // screen and reloading the list if the dealer-trader window is open.
                            AddEditDealerTraderRegistrationVM.GetInstance.ErrorMessage = eInstDealerRegistrationResponse.ReplyText;
                            var dealerTraderWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();
                            if (dealerTraderWindow != null)
                            {
                                DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(key);
                            }
                        }
                    }
                }
                else if (SIngletonClass.GETInstance.Role.ToString().ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    // Admin role. IsSelfRegistered is set on every successful reply. Key example:
                    // MemberId 123 and DealerId 45 give 123 * 100000 + 45 = 12300045.
                    SIngletonClass.GETInstance.IsSelfRegistered = true;
                    int adminMemberId = Convert.ToInt32(SIngletonClass.GETInstance.MemberId);
                    var key = adminMemberId * 100000 + DealerId;
                    if (AUDFlag == AUD_ADDITION)
                    {
                        if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(key))
                        {
                            MainWindowVM.GetInstance.TraderMemory.Remove(key);
                        }
                        DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(0);
                        DealerTraderViewModel.GetInstance.ReplyMessage = MessageConstants.Submitted;
                    }
                    else if (AUDFlag == AUD_ALTERATION || AUDFlag == AUD_ACTIVE_INACTIVE)
                    {
                        AddEditDealerTraderRegistrationVM.GetInstance.Clear();
                        if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(key))
                        {
                            MainWindowVM.GetInstance.TraderMemory[key] = MemoryManager.DummyDealerTraderMemory[key];
                            AddEditDealerTraderRegistrationVM.GetInstance.Initializer();
                            DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(key);
                            // DealerId 0 or 200 also updates the singleton's institution name,
                            // short name, SEBI registration number and internal id, and the reply
                            // names the institution instead of the dealer.
                            if (DealerId == 0 || DealerId == 200)
                            {
                                SIngletonClass.GETInstance.InstName = MemoryManager.DummyDealerTraderMemory[key].InstituteName;
                                SIngletonClass.GETInstance.ShortName = MemoryManager.DummyDealerTraderMemory[key].ShortName;
                                SIngletonClass.GETInstance.SebiRegNo = MemoryManager.DummyDealerTraderMemory[key].SebiRegNo;
                                SIngletonClass.GETInstance.InternalID = MemoryManager.DummyDealerTraderMemory[key].InternalID;
                                DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.TraderMemory[key].InstituteName
                                                                        + " Institution Information Is Updated Successfully";
                            }
                            else
                            {
                                DealerTraderViewModel.GetInstance.ReplyMessage = MainWindowVM.GetInstance.TraderMemory[key].DealerName
                                                                        + " Is Updated Successfully";
                            }
                        }
                        else
                        {
                            // Same order as the INST branch: an entry held under -1 is used first.
                            // The TraderMemory.Add here cannot collide because ContainsKey(key)
                            // was false just above.
                            if (MemoryManager.DummyDealerTraderMemory.ContainsKey(-1))
                            {
                                //Added SourceMember as Instituion ID and SourceTrader as Dealer ID for Identifier
                                MemoryManager.DummyDealerTraderMemory[-1].Identifier = key;
                                MemoryManager.DummyDealerTraderMemory[-1].DealerTraderId = DealerId;
                                MainWindowVM.GetInstance.TraderMemory.Add(key, MemoryManager.DummyDealerTraderMemory[-1]);
                            }
                            else
                            {
                                //Added SourceMember as Instituion ID and SourceTrader as Dealer ID for Identifier  
                                MemoryManager.DummyDealerTraderMemory[key].Identifier = key; 
                                MemoryManager.DummyDealerTraderMemory[key].DealerTraderId = DealerId;
                                if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(key))
                                    MainWindowVM.GetInstance.TraderMemory[key] = MemoryManager.DummyDealerTraderMemory[key];
                                else
                                {
                                    SIngletonClass.GETInstance.InstName = MemoryManager.DummyDealerTraderMemory[key].InstituteName;
                                    SIngletonClass.GETInstance.ShortName = MemoryManager.DummyDealerTraderMemory[key].ShortName;
                                    SIngletonClass.GETInstance.SebiRegNo = MemoryManager.DummyDealerTraderMemory[key].SebiRegNo;
                                    SIngletonClass.GETInstance.InternalID = MemoryManager.DummyDealerTraderMemory[key].InternalID;
                                    MainWindowVM.GetInstance.TraderMemory.Add(key, MemoryManager.DummyDealerTraderMemory[key]);
                                }
                            }
                            var dealerTraderWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();
                            if (dealerTraderWindow != null)
                            {
                                DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(key);
                            }
                            
                            // Same 20000-40000 source member range as in ProcessResponse. Inside
                            // it, and off a ZALVITRO terminal, the server's reply text is shown instead
                            // of the approval notice.
                            if (Enumerable.Range(20000, 20001).Contains
                                (eInstDealerRegistrationResponse.SourceMember) && (!SIngletonClass.GETInstance.IsZalvitroTerminal))
                            {
                                AddEditDealerTraderRegistrationVM.GetInstance.ErrorMessage = eInstDealerRegistrationResponse.ReplyText;
                            }
                            else
                            {
                                AddEditDealerTraderRegistrationVM.GetInstance.ErrorMessage = MessageConstants.SendToBeadAdminForApprove;
                            }
                        }
                    }
                }
                

                // On an INST terminal that is logged in, a reply that follows a login-time
                // diversion (IsInstAuthResponse set) marks the user self-registered.
                if ((SIngletonClass.GETInstance.IsInstTerminal && SIngletonClass.GETInstance.IsLoggedIN) && IsInstAuthResponse)
                {
                    IsInstAuthResponse = true;
                    SIngletonClass.GETInstance.IsSelfRegistered = true;
                }
            }
        }

        /// <summary>
        /// Personal download request. The local timestamp is set to ConstantValues.defaultValue
        /// before the message is queued.
        /// </summary>
        public static void ProcessPersonalDownloadRequest(EINSTPersonalDownloadRequest oEINSTPersonalDownloadRequest)
        {
            oEINSTPersonalDownloadRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EINSTPersonalDownloadRequest>(oEINSTPersonalDownloadRequest);
        }

        /// <summary>
        /// Member personal download request, stamped with ConstantValues.defaultValue and queued
        /// like the other download requests.
        /// </summary>
        internal static void ProcessRequest(EINSTPersonalDownloadMemberRequest objEINSTPersonalDownloadMemberRequest)
        {
            objEINSTPersonalDownloadMemberRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EINSTPersonalDownloadMemberRequest>(objEINSTPersonalDownloadMemberRequest);
        }

        /// <summary>
        /// Broker empanelment personal download request.
        /// ProcessInstPersonalDLoadBrokerEmpanelmentResponse handles the reply.
        /// </summary>
        internal static void ProcessRequest(EINSTPersonalDownloadBrokerEmpanelmentRequest objEINSTPersonalDownloadBrokerEmpanelmentRequest)
        {
            objEINSTPersonalDownloadBrokerEmpanelmentRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EINSTPersonalDownloadBrokerEmpanelmentRequest>(objEINSTPersonalDownloadBrokerEmpanelmentRequest);
        }

        /// <summary>
        /// Also called from ProcessInstituteBrokerEmpanelmentResponse to fetch the empaneled broker
        /// list again once a batch of empanelment requests has finished.
        /// </summary>
        public static void ProcessInstituteSelectedDealerMappedTraderRequest(EInstituteSelectedDealerMappedTraderRequest eInstituteSelectedDealerMappedTraderRequest)
        {
            eInstituteSelectedDealerMappedTraderRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EInstituteSelectedDealerMappedTraderRequest>(eInstituteSelectedDealerMappedTraderRequest);
        }

        /// <summary>
        /// Settings personal download request. ProcessInstPersonalDLoadMasterDropDownResponse
        /// handles the reply.
        /// </summary>
        internal static void ProcessRequest(EINSTSettingsPersonalDownloadRequest objEINSTSettingsPersonalDownloadRequest)
        {
            objEINSTSettingsPersonalDownloadRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EINSTSettingsPersonalDownloadRequest>(objEINSTSettingsPersonalDownloadRequest);
        }

        /// <summary>
        /// Collects mapped traders or dealers from the reply. On INST terminals, admins (by Role or
        /// NewRole) feed each record to DealerTraderViewModel.GetMappedTraderList, and dealers add
        /// the session ids to MappedDealersTraders. On other terminals, admins load mapped dealers
        /// and traders add session ids. MappedDealersTraders is only appended to here, so ids build
        /// up across replies.
        /// </summary>
        public void ProcessInstituteSelectedDealerMappedTraderResponse(EInstituteSelectedDealerMappedTraderUMSResponse eInstituteSelectedDealerMappedTraderResponse)
        {
            if (eInstituteSelectedDealerMappedTraderResponse != null)
            {
                if (eInstituteSelectedDealerMappedTraderResponse.MappedTraderList != null &&
                    eInstituteSelectedDealerMappedTraderResponse.MappedTraderList.Any())
                {
                    foreach (EInstituteSelectedDealerMappedTrader eInstituteSelectedDealerMappedTraderUMSGrp in
                           eInstituteSelectedDealerMappedTraderResponse.MappedTraderList)
                    {
                        if (SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            long ValueLimit = eInstituteSelectedDealerMappedTraderUMSGrp.ValueLimit;
                            // Status 1 maps to Active and anything else to Suspended. Type 1 maps
                            // to Inst and anything else to NonInst.
                            string EmpaneledBrokerStatus = eInstituteSelectedDealerMappedTraderUMSGrp.EmpaneledBrokerStatus == 1 ?
                                                                UserStatus.Active.ToString() : UserStatus.Suspended.ToString();
                            string EmpaneledBrokerType = eInstituteSelectedDealerMappedTraderUMSGrp.EmpaneledBrokerType == 1 ?
                                                            BrokerType.Inst.ToString() : BrokerType.NonInst.ToString();
                            // An INST admin is recognised by either the stored Role, ignoring
                            // case, or the NewRole taken from the last login reply.
                            if (SIngletonClass.GETInstance.Role?.ToLower() == UserType.InstAdmin.ToString().ToLower() || 
                            SIngletonClass.GETInstance.NewRole == UserType.InstAdmin.ToString())
                            {
                                DealerTraderViewModel.GetInstance.GetMappedTraderList(eInstituteSelectedDealerMappedTraderUMSGrp.SessionID, eInstituteSelectedDealerMappedTraderUMSGrp.BrokerEmpanelShortName,
                                eInstituteSelectedDealerMappedTraderUMSGrp.Exchange, ValueLimit, EmpaneledBrokerStatus, EmpaneledBrokerType);
                            }

                            if (SIngletonClass.GETInstance.Role?.ToLower() == UserType.InstDealer.ToString().ToLower())
                            {
                                if (MainWindowVM.GetInstance.MappedDealersTraders != null)
                                {
                                    MainWindowVM.GetInstance.MappedDealersTraders.Add(eInstituteSelectedDealerMappedTraderUMSGrp.SessionID);

                                    var dealerModel = MainWindowVM.GetInstance.TraderMemory.Values.Where(a => a.UserMemberId == eInstituteSelectedDealerMappedTraderUMSGrp.SessionID).FirstOrDefault();
                                    if (dealerModel != null)
                                    {
                                        var eInstituteBrokerEmpanelmentModel = new DealerTraderModel();
                                        if (eInstituteBrokerEmpanelmentModel != null)
                                        {
                                            eInstituteBrokerEmpanelmentModel.BrokerEmpanelShortName = eInstituteSelectedDealerMappedTraderUMSGrp.BrokerEmpanelShortName;
                                            eInstituteBrokerEmpanelmentModel.Exchange = eInstituteSelectedDealerMappedTraderUMSGrp.Exchange;
                                            eInstituteBrokerEmpanelmentModel.ValueLimit = ValueLimit;
                                            eInstituteBrokerEmpanelmentModel.EmpaneledBrokerStatus = EmpaneledBrokerStatus;
                                            eInstituteBrokerEmpanelmentModel.EmpaneledBrokerType = EmpaneledBrokerType;
                                        } 
                                    }
                                }
                            }
                        }

                        else
                        {
                            if (SIngletonClass.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                            {
                                DealerTraderViewModel.GetInstance.GetMappedDealerList(eInstituteSelectedDealerMappedTraderUMSGrp.SessionID);
                            }
                            else if (SIngletonClass.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
                            {
                                if (MainWindowVM.GetInstance.MappedDealersTraders != null)
                                {
                                    MainWindowVM.GetInstance.MappedDealersTraders.Add(eInstituteSelectedDealerMappedTraderUMSGrp.SessionID);
                                }
                            }
                        }
                    }
                    // For INST dealers whose NewRole is not InstAdmin, the running total of mapped
                    // ids becomes the personal download member count and is logged.
                    if (SIngletonClass.GETInstance.IsInstTerminal && SIngletonClass.GETInstance.Role?.ToLower() ==
                        UserType.InstDealer.ToString().ToLower() && MainWindowVM.GetInstance.MappedDealersTraders != null &&
                        SIngletonClass.GETInstance.NewRole != UserType.InstAdmin.ToString())
                    {
                        PersonalDLoadLabels.GetInstance.MemberListCount = MainWindowVM.GetInstance.MappedDealersTraders.Count;
                        GeneratetLogMessage(MessageConstants.NoOfDealerMapped + MainWindowVM.GetInstance.MappedDealersTraders.Count.ToString(), "", MessageConstants.Information);
                    }
                }
            }
            
        }

        /// <summary>
        /// Remembers which screen sent the last mapping request. The reply handler uses it to
        /// continue that screen's batch.
        /// </summary>
        private static bool isMappingView = false;
        /// <summary>
        /// Counts one more submitted mapping request, records whether it came from the mapping
        /// view, and queues the request.
        /// </summary>
        public void ProcessInstituteDealerTraderMappingRequest(EInstituteDealerTraderMappingRequest eInstituteDealerTraderMappingRequest, bool isMappingView )
        {
            INSTAuthenticationProcessor.isMappingView = isMappingView;
            DealerTraderViewModel.GetInstance.totalSubmittedRequest = DealerTraderViewModel.GetInstance.totalSubmittedRequest + 1;
            eInstituteDealerTraderMappingRequest.LocalTimeStamp = ConstantValues.defaultValue;
            SenderController.GetInstance.CheckAvailableMemory<EInstituteDealerTraderMappingRequest>(eInstituteDealerTraderMappingRequest);
        }
        
        /// <summary>
        /// Tallies a mapping reply as successful (code 0) or not, then asks the screen that sent it
        /// for its next request. MapTraderViewModel advances its counter and DealerTraderViewModel
        /// advances unmapTraderCount. Request and reply share the static isMappingView, so a batch
        /// from one screen has to finish before the other screen starts one.
        /// </summary>
        public void ProcessInstituteDealerTraderMappingResponse(EInstituteDealerTraderMappingResponse eInstituteDealerTraderMappingResponse)
        {
            if (eInstituteDealerTraderMappingResponse != null)
            {
                if (eInstituteDealerTraderMappingResponse.ReplyCode == 0)
                {
                    DealerTraderViewModel.GetInstance.totalSuccessfulRequest = DealerTraderViewModel.GetInstance.totalSuccessfulRequest + 1;
                }
                else if (eInstituteDealerTraderMappingResponse.ReplyCode != 0)
                {
                    DealerTraderViewModel.GetInstance.totalUnsuccessfulRequest = DealerTraderViewModel.GetInstance.totalUnsuccessfulRequest + 1;
                }
                if (isMappingView)
                {
                    MapTraderViewModel.GetInstance.counter = MapTraderViewModel.GetInstance.counter + 1;
                    MapTraderViewModel.GetInstance.ProcessMappingRequest();
                } 
                else
                {
                    DealerTraderViewModel.GetInstance.unmapTraderCount = DealerTraderViewModel.GetInstance.unmapTraderCount + 1;
                    DealerTraderViewModel.GetInstance.ProcessUnmapRequest();
                }
            }
        }

        /// <summary>
        /// Clone mapping request. Its reply is passed unchanged to DealerCloneMappingVM.
        /// </summary>
        public void ProcessInstituteDealerCloneMappingRequest(EInstituteDealerCloneMappingRequest eInstituteDealerCloneMappingRequest)
        {
            eInstituteDealerCloneMappingRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstituteDealerCloneMappingRequest>(eInstituteDealerCloneMappingRequest);
        }

        /// <summary>
        /// A null clone mapping reply is ignored.
        /// </summary>
        public void ProcessInstituteDealerCloneMappingResponse(EInstituteDealerCloneMappingResponse eInstituteDealerCloneMappingResponse)
        {
            if (eInstituteDealerCloneMappingResponse != null)
            {
                DealerCloneMappingVM.GetInstance.ReceiveCloneMappingResponse(eInstituteDealerCloneMappingResponse);
            }
        }

        /// <summary>
        /// Builds a parent instruction message from the model. On INST terminals the target member
        /// and trader are -1 and deleted quantities are sent. Elsewhere the target is the model's
        /// institution member and trader, and deleted quantities are 0. The message is logged by
        /// AUD flag before it is queued.
        /// </summary>
        public void ProcessInstitueParentInstructionRequest(ParentInstructionModel objParentModeltoETI, string aUDFlag, bool isDeleteRequest)
        {
            EInstituteParentInstructionRequest objEInstituteParentInstructionRequest = new EInstituteParentInstructionRequest();
            objEInstituteParentInstructionRequest.SourceMember = objParentModeltoETI.UserId;
            objEInstituteParentInstructionRequest.SourceTrader = objParentModeltoETI.DealerId;
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                objEInstituteParentInstructionRequest.TargetMember = -1;
                objEInstituteParentInstructionRequest.TargetTrader = -1;
            }
            else
            { 
                objEInstituteParentInstructionRequest.TargetMember = objParentModeltoETI.InstMember;
                objEInstituteParentInstructionRequest.TargetTrader = objParentModeltoETI.InstTrader;
            }
            // NoOfRecords and IsOnlineUMS are fixed at 1 and TradedQuantity at 0 on every send.
            objEInstituteParentInstructionRequest.NoOfRecords = 1;
            objEInstituteParentInstructionRequest.IsOnlineUMS = 1;
            objEInstituteParentInstructionRequest.ScripCode = Convert.ToInt32(objParentModeltoETI.ScripCode);
            objEInstituteParentInstructionRequest.Quantity = Convert.ToInt64(objParentModeltoETI.Quantity);
            objEInstituteParentInstructionRequest.PendingQuantity = Convert.ToInt64(objParentModeltoETI.PendingQuantity);
            objEInstituteParentInstructionRequest.TradedQuantity = 0;
            // DeletedQuantity is sent only on INST terminals for a delete request. SplitDeletedQty
            // is sent only on INST terminals when the flag is AUD_DELETION, so a delete request
            // with another flag sends 0 for it.
            if (SIngletonClass.GETInstance.IsInstTerminal)
                objEInstituteParentInstructionRequest.DeletedQuantity = isDeleteRequest ? Convert.ToInt64(objParentModeltoETI.DeletedQuantity) : 0;
            else
                objEInstituteParentInstructionRequest.DeletedQuantity = 0;

            if (SIngletonClass.GETInstance.IsInstTerminal && aUDFlag==CommonStaticStrings.AUD_DELETION)
                objEInstituteParentInstructionRequest.SplitDeletedQty = objParentModeltoETI.SplitDeletedQuantity;
            else
                objEInstituteParentInstructionRequest.SplitDeletedQty = 0;

            // Prices go through decimal and are multiplied by 100 into an int, so "101.25" becomes
            // 10125. Convert.ToInt32 rounds a remaining half to the even neighbour: 101.255 gives
            // 10125.5, which becomes 10126. The string is parsed with the current culture.
            objEInstituteParentInstructionRequest.Price = Convert.ToInt32(Convert.ToDecimal(objParentModeltoETI.Price)*100);
            objEInstituteParentInstructionRequest.ConditionPrice = Convert.ToInt32(Convert.ToDecimal(objParentModeltoETI.ConditionPrice)*100);
            objEInstituteParentInstructionRequest.ParentInstructionID = objParentModeltoETI.ParentInstructionID;
            objEInstituteParentInstructionRequest.PriceCondition = objParentModeltoETI.PriceCondition.ToString();
            objEInstituteParentInstructionRequest.BuyOrSell = objParentModeltoETI.BuyOrSell;
            objEInstituteParentInstructionRequest.AUDFlag = aUDFlag;
            objEInstituteParentInstructionRequest.Account = objParentModeltoETI.Account;
            objEInstituteParentInstructionRequest.Remarks = objParentModeltoETI.Remarks;
            objEInstituteParentInstructionRequest.ReplyText = string.Empty;
            objEInstituteParentInstructionRequest.Filler3 = string.Empty;
            objEInstituteParentInstructionRequest.ISIN = objParentModeltoETI.ISIN != null ? objParentModeltoETI.ISIN :string.Empty;
            // ExecutionIntimation true sends MessageConstants.moreThanZero and false sends
            // lessThanZero.
            objEInstituteParentInstructionRequest.ExecutionIntimation = objParentModeltoETI.ExecutionIntimation ? 
                                                                            MessageConstants.moreThanZero : MessageConstants.lessThanZero;
            objEInstituteParentInstructionRequest.IsDeleted = isDeleteRequest ? MessageConstants.True : MessageConstants.False;
            // InstructionTimeStamp carries the model's LastUpdated only for INST-terminal
            // alterations and deletions. Additions and every non-INST send leave it empty.
            if (aUDFlag == CommonStaticStrings.AUD_ADDITION || !SIngletonClass.GETInstance.IsInstTerminal)
                objEInstituteParentInstructionRequest.InstructionTimeStamp = string.Empty;
            else
                objEInstituteParentInstructionRequest.InstructionTimeStamp = objParentModeltoETI.LastUpdated;
            objEInstituteParentInstructionRequest.LocalTimeStamp = string.Empty;
            objEInstituteParentInstructionRequest.CharFiller1 = string.Empty;
            // A null user institution id or internal remark is sent as an empty string.
            objEInstituteParentInstructionRequest.CharFiller2 = (objParentModeltoETI.UserInstId == null) ? string.Empty : objParentModeltoETI.UserInstId;
            objEInstituteParentInstructionRequest.Reason2 = (objParentModeltoETI.InternalRemarks == null) ? string.Empty : objParentModeltoETI.InternalRemarks;
            objEInstituteParentInstructionRequest.CreatedMemberBy = objParentModeltoETI.CreatedMemberBy;
            objEInstituteParentInstructionRequest.CreatedTraderBy = objParentModeltoETI.CreatedTraderBy;
            objEInstituteParentInstructionRequest.UpdatedMemberBy = objParentModeltoETI.UpdatedMemberBy;
            objEInstituteParentInstructionRequest.UpdatedTraderBy = objParentModeltoETI.UpdatedTraderBy;
            objEInstituteParentInstructionRequest.FundManagerId = objParentModeltoETI.FundManagerId;
            objEInstituteParentInstructionRequest.InstMember = objParentModeltoETI.InstMember;
            objEInstituteParentInstructionRequest.InstTrader = objParentModeltoETI.InstTrader;
            objEInstituteParentInstructionRequest.BoltMember = objParentModeltoETI.BoltMember;
            objEInstituteParentInstructionRequest.BoltTrader = objParentModeltoETI.BoltTrader;

            if (aUDFlag == AUD_ADDITION)
                GeneratetLogMessage(objParentModeltoETI, MessageConstants.ParentSentModification, MessageTypes.INST_OUT);
            else if (aUDFlag == AUD_ALTERATION)
                GeneratetLogMessage(objParentModeltoETI, MessageConstants.ParentAlteration, MessageTypes.INST_OUT);
            else if (aUDFlag == AUD_DELETION)
                GeneratetLogMessage(objParentModeltoETI, MessageConstants.ParentDeletion, MessageTypes.INST_OUT);


            SenderController.GetInstance.CheckAvailableMemory<EInstituteParentInstructionRequest>(objEInstituteParentInstructionRequest);
        }

        /// <summary>
        /// Marks the parent instruction as submitted, then passes a code-0 reply to
        /// OnRecievingSubmitResponse4031. A positive code shows the reply text, and a negative code
        /// is dropped without a message.
        /// </summary>
        public void ProcessInstitueParentInstructionResponse(EInstituteParentInstructionResponse eInstituteParentInstructionResponse)
        {
            if (eInstituteParentInstructionResponse != null)
            {
                InstitutionParentInstructionViewModel.GetInstance.IsParentInstructionSubmited = true;
                if (eInstituteParentInstructionResponse.ReplyCode == 0)
                {
                    InstitutionParentInstructionViewModel.GetInstance.OnRecievingSubmitResponse4031(eInstituteParentInstructionResponse);
                }
                else 
                {
                    if (eInstituteParentInstructionResponse.ReplyCode > 0) MessageBox.Show(eInstituteParentInstructionResponse.ReplyText, CommonConstants.errorHeader,
                       MessageBoxButton.OK, MessageBoxImage.Hand);
                }
            }

        }

        /// <summary>
        /// Builds a split instruction message. The source is always the logged-in institution and
        /// dealer. The target is the split's BOLT member and trader on INST terminals, and the
        /// institution member and trader elsewhere. Optional text fields become 0 or empty, some
        /// quantities depend on terminal and AUD flag, and the log line is chosen by recall status
        /// before the AUD flag.
        /// </summary>
        public void ProcessInstitueSplitInstructionRequest(MainInstructionModel objSplitModelToETI)
        {
            EInstituteSplitInstructionRequest objEInstituteSplitInstructionRequest = new EInstituteSplitInstructionRequest();
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                objEInstituteSplitInstructionRequest.TargetMember = objSplitModelToETI.MemberID;
                objEInstituteSplitInstructionRequest.TargetTrader = objSplitModelToETI.TraderID;
                objEInstituteSplitInstructionRequest.SourceMember = SIngletonClass.GETInstance.InstId;
                objEInstituteSplitInstructionRequest.SourceTrader = Convert.ToInt32(SIngletonClass.GETInstance.DealerId);
                objEInstituteSplitInstructionRequest.InstMember = SIngletonClass.GETInstance.InstId;
                objEInstituteSplitInstructionRequest.InstTrader = objSplitModelToETI.InstTrader;
                objEInstituteSplitInstructionRequest.BoltMember = objSplitModelToETI.MemberID;
                objEInstituteSplitInstructionRequest.BoltTrader = objSplitModelToETI.TraderID;
            }
            else
            {
                objEInstituteSplitInstructionRequest.TargetMember = objSplitModelToETI.InstMember;
                objEInstituteSplitInstructionRequest.TargetTrader = objSplitModelToETI.InstTrader;
                objEInstituteSplitInstructionRequest.SourceMember = SIngletonClass.GETInstance.InstId;
                objEInstituteSplitInstructionRequest.SourceTrader = Convert.ToInt32(SIngletonClass.GETInstance.DealerId);

                objEInstituteSplitInstructionRequest.InstMember = objSplitModelToETI.InstMember;
                objEInstituteSplitInstructionRequest.InstTrader = objSplitModelToETI.InstTrader;
                objEInstituteSplitInstructionRequest.BoltMember = objSplitModelToETI.MemberID;
                objEInstituteSplitInstructionRequest.BoltTrader = objSplitModelToETI.TraderID;
            }
            objEInstituteSplitInstructionRequest.NoOfRecords = 1;
            objEInstituteSplitInstructionRequest.Filler = 1;
            objEInstituteSplitInstructionRequest.SplitInstructionID = objSplitModelToETI.SplitInstructionID;
            objEInstituteSplitInstructionRequest.ParentInstructionID = objSplitModelToETI.ParentInstructionID;
            objEInstituteSplitInstructionRequest.ScripCode = Convert.ToInt32(objSplitModelToETI.ScripCode);
            objEInstituteSplitInstructionRequest.DisclosedQuantity = Convert.ToInt32(objSplitModelToETI.DisclosedQuantity);
            // Blank or whitespace duration and interval become 0. Any other text must parse as an
            // int, or Convert.ToInt32 throws before anything is sent.
            objEInstituteSplitInstructionRequest.Duration = string.IsNullOrWhiteSpace(objSplitModelToETI.Duration)
                                                            ? 0 : Convert.ToInt32(objSplitModelToETI.Duration);
            objEInstituteSplitInstructionRequest.Interval = string.IsNullOrWhiteSpace(objSplitModelToETI.Interval)
                                                            ? 0 : Convert.ToInt32(objSplitModelToETI.Interval);
            // MaxVolume text equal to MessageConstants.None or "-" is sent as 0. Any other value
            // must parse as an int.
            if (objSplitModelToETI.MaxVolume != MessageConstants.None && objSplitModelToETI.MaxVolume != "-")
                objEInstituteSplitInstructionRequest.MaxVolume = Convert.ToInt32(objSplitModelToETI.MaxVolume);
            else
                objEInstituteSplitInstructionRequest.MaxVolume = 0;
            objEInstituteSplitInstructionRequest.ConditionPrice = Convert.ToInt32(Convert.ToDecimal(objSplitModelToETI.ConditionPrice)*100);
            objEInstituteSplitInstructionRequest.ISIN = objSplitModelToETI.ISIN;
            objEInstituteSplitInstructionRequest.Filler3 = 0;
            objEInstituteSplitInstructionRequest.RetentionType = Convert.ToInt16(objSplitModelToETI.Retention);
            objEInstituteSplitInstructionRequest.Quantity = Convert.ToInt64(objSplitModelToETI.SplitQuantity);
            objEInstituteSplitInstructionRequest.SplitIncreamentalQuantity = objSplitModelToETI.SplitIncreamentalQuantity;
            // Accepted quantity is sent only on non-INST terminals with AUD_ACCEPT. On non-INST
            // deletes, the deleted quantity is the split's current PendingQuantity from
            // InstructionMemory, which must contain the split id.
            if (!SIngletonClass.GETInstance.IsInstTerminal && objSplitModelToETI.AUDFlag == AUD_ACCEPT)
                objEInstituteSplitInstructionRequest.AcceptedQuantity = objSplitModelToETI.AcceptedQuantity;
            else
                objEInstituteSplitInstructionRequest.AcceptedQuantity = 0;
            if (!SIngletonClass.GETInstance.IsInstTerminal && objSplitModelToETI.AUDFlag == AUD_DELETION)
                objEInstituteSplitInstructionRequest.DeletedQuantity = MainWindowVM.GetInstance.InstructionMemory[objSplitModelToETI.SplitInstructionID].PendingQuantity;
            else
                objEInstituteSplitInstructionRequest.DeletedQuantity = 0;
            objEInstituteSplitInstructionRequest.TradedQuantity = 0;
            objEInstituteSplitInstructionRequest.IsStartTime = objSplitModelToETI.IsStartTime ? MessageConstants.True : MessageConstants.False;
            objEInstituteSplitInstructionRequest.IsEndTimeEOD = objSplitModelToETI.IsEndTimeEOD ? MessageConstants.True : MessageConstants.False;
            objEInstituteSplitInstructionRequest.IsEndTimeCustom = objSplitModelToETI.IsEndTimeCustom ? MessageConstants.True : MessageConstants.False;
            objEInstituteSplitInstructionRequest.IsMaxVolume = objSplitModelToETI.IsMaxVolume ? MessageConstants.True : MessageConstants.False;
            objEInstituteSplitInstructionRequest.IsOnlineUMS = MessageConstants.True;
            objEInstituteSplitInstructionRequest.PriceCondition = objSplitModelToETI.PriceCondition.ToString();
            objEInstituteSplitInstructionRequest.InstructionType = objSplitModelToETI.InstructionType.ToString();
            objEInstituteSplitInstructionRequest.BuyOrSell = objSplitModelToETI.BuyOrSell;
            objEInstituteSplitInstructionRequest.CopyParentInst = objSplitModelToETI.CopyParentInst;
            objEInstituteSplitInstructionRequest.AUDFlag = objSplitModelToETI.AUDFlag;
            objEInstituteSplitInstructionRequest.IsManualInstruction = objSplitModelToETI.IsManualInstruction;
            objEInstituteSplitInstructionRequest.StartTime = objSplitModelToETI.StartTime;
            objEInstituteSplitInstructionRequest.EndTime = objSplitModelToETI.EndTime;
            objEInstituteSplitInstructionRequest.Account = objSplitModelToETI.Account;
            // A delete reason held in SplitDeleteReasonVM replaces the instruction text whenever
            // it is non-null, whatever the AUD flag is.
            if (SplitDeleteReasonVM.GetInstance.SplitDeleteReason != null)
            {
                objEInstituteSplitInstructionRequest.Instruction = SplitDeleteReasonVM.GetInstance.SplitDeleteReason;
            }
            else
            {
                objEInstituteSplitInstructionRequest.Instruction = objSplitModelToETI.Instruction == null ? string.Empty : objSplitModelToETI.Instruction; 
            }
            objEInstituteSplitInstructionRequest.ReplyText = ConstantValues.defaultValue;
            objEInstituteSplitInstructionRequest.Filler4 = objSplitModelToETI.InternalRemarksForSplit;
            objEInstituteSplitInstructionRequest.InstructionTimeStamp = objSplitModelToETI.LastUpdated;
            objEInstituteSplitInstructionRequest.IsDeleted = objSplitModelToETI.IsDeleted ?
                                                                MessageConstants.True : MessageConstants.False;
            objEInstituteSplitInstructionRequest.InstructionStatus = objSplitModelToETI.InstructionStatus.ToString();
            objEInstituteSplitInstructionRequest.LocalTimeStamp = string.Empty;
            objEInstituteSplitInstructionRequest.CharFiller2 = string.Empty;
            objEInstituteSplitInstructionRequest.Reason2 = objSplitModelToETI.InternalRemarksForSplit;
            objEInstituteSplitInstructionRequest.CreatedMemberBy = objSplitModelToETI.CreatedMemberBy;
            objEInstituteSplitInstructionRequest.CreatedTraderBy = objSplitModelToETI.CreatedTraderBy;
            objEInstituteSplitInstructionRequest.UpdatedMemberBy = objSplitModelToETI.UpdatedMemberBy;
            objEInstituteSplitInstructionRequest.UpdatedTraderBy = objSplitModelToETI.UpdatedTraderBy;
            objEInstituteSplitInstructionRequest.FundManagerId = objSplitModelToETI.FundManagerId;
            objEInstituteSplitInstructionRequest.FirstTradeTime = string.IsNullOrEmpty(objSplitModelToETI.FirstTradeTime) ? string.Empty : objSplitModelToETI.FirstTradeTime;
            objEInstituteSplitInstructionRequest.LastTradeTime = string.IsNullOrEmpty(objSplitModelToETI.LastTradeTime) ? string.Empty : objSplitModelToETI.LastTradeTime;
            objEInstituteSplitInstructionRequest.RejectionReason = string.IsNullOrEmpty(objSplitModelToETI.RejectionReason) ? string.Empty : objSplitModelToETI.RejectionReason;
            objEInstituteSplitInstructionRequest.MktVolZALVITRO_First = objSplitModelToETI.MktVolZALVITRO_First;
            objEInstituteSplitInstructionRequest.MktVolNSE_First = objSplitModelToETI.MktVolNSE_First;
            objEInstituteSplitInstructionRequest.CharFiller1 = string.IsNullOrEmpty(objSplitModelToETI.ExceededLimit) ? string.Empty : objSplitModelToETI.ExceededLimit;
            objEInstituteSplitInstructionRequest.IntFiller1 = objSplitModelToETI.ExceededLimitResp;

            // ARR status is checked before the AUD flag. With RecallFlag set it is logged as a
            // manual recall. Otherwise AutoRecallStatus is set to 1 and it is logged as an
            // automatic recall. Other statuses are logged by AUD flag, and a flag outside the
            // three listed is not logged.
            if (objSplitModelToETI.InstructionStatus == InstructionStatus.ARR && (InstitutionParentSplitInstructionViewModel.GetInstance.RecallFlag))
            {
                GeneratetLogMessage(objSplitModelToETI, MessageConstants.SplitRecallManual, MessageTypes.INST_OUT, LogFileType.INST.ToString());
            }
            else if (objSplitModelToETI.InstructionStatus == InstructionStatus.ARR)
            {
                objEInstituteSplitInstructionRequest.AutoRecallStatus = 1;
                GeneratetLogMessage(objSplitModelToETI, MessageConstants.SplitRecallAuto, MessageTypes.INST_OUT, LogFileType.INST.ToString());
            }
            else if (objSplitModelToETI.AUDFlag == AUD_ADDITION)
                GeneratetLogMessage(objSplitModelToETI, MessageConstants.SplitSent, MessageTypes.INST_OUT, LogFileType.INST.ToString());
            else if (objSplitModelToETI.AUDFlag == AUD_ALTERATION)
                GeneratetLogMessage(objSplitModelToETI, MessageConstants.SplitModification, MessageTypes.INST_OUT, LogFileType.INST.ToString());
            else if (objSplitModelToETI.AUDFlag == AUD_DELETION)
                GeneratetLogMessage(objSplitModelToETI, MessageConstants.SplitDeletion, MessageTypes.INST_OUT, LogFileType.INST.ToString());

            SenderController.GetInstance.CheckAvailableMemory<EInstituteSplitInstructionRequest>(objEInstituteSplitInstructionRequest);
        }

        /// <summary>
        /// Marks the split as submitted and re-enables the quick split panel if that window
        /// reference is still set. On non-INST terminals it also re-enables delete and modify. The
        /// reply then goes to OnSuccessfullResponse4032 whatever its reply code.
        /// </summary>
        public void ProcessInstitueSplitInstructionResponse(EInstituteSplitInstructionResponse eInstituteSplitInstructionResponse)
        {
            if (eInstituteSplitInstructionResponse != null)
            {
                InstitutionSplitInstructionViewModel.GetInstance.IsSplitInstructionSubmited = true;
                if (InstitutionParentSplitInstructionViewModel.parentQuickSplitWindow != null)
                {
                    //Quick split screen may already be closed.
                    ParentQuickSplitVM.GetInstance.ParentQuickSplitEnable = true;
                }
                if (!SIngletonClass.GETInstance.IsInstTerminal)
                {
                    InstitutionInstructionListViewModel.GetInstance.IsDeletecommandEnabled = true;
                    InstitutionInstructionListViewModel.GetInstance.IsModifycommandEnabled = true;
                }
                InstitutionSplitInstructionViewModel.GetInstance.OnSuccessfullResponse4032(eInstituteSplitInstructionResponse);
            }
        }

        /// <summary>
        /// Admin rights request with a blank local timestamp, queued like the other requests.
        /// </summary>
        internal static void ProcessInstAdminRightsRequest(InstAdminRightsRequest oInstAdminRightsRequest)
        {
            oInstAdminRightsRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<InstAdminRightsRequest>(oInstAdminRightsRequest);
        }

        /// <summary>
        /// Remembers the broker id, from which the reply handler builds its memory key. The request
        /// counts as submitted except during auto upload or mark-file upload.
        /// </summary>
        public void ProcessInstituteBrokerEmpanelmentRequest(EInstituteBrokerEmpanelmentRequest eInstituteBrokerEmpanelmentRequest)
        {
            eInstituteBrokerEmpanelmentRequest.LocalTimeStamp = string.Empty;
            SIngletonClass.GETInstance.EmpanelBrokerId = eInstituteBrokerEmpanelmentRequest.BrokerID;
            if (!BrokerEmpanelmentVM.AutoUploadSubmitStatus && !BrokerEmpanelmentVM.MarkFileUploadStatus)
            {
                BrokerEmpanelmentVM.GetInstance.totalSubmittedRequest = BrokerEmpanelmentVM.GetInstance.totalSubmittedRequest + 1;
            }
            SenderController.GetInstance.CheckAvailableMemory<EInstituteBrokerEmpanelmentRequest>(eInstituteBrokerEmpanelmentRequest);
        }

        /// <summary>
        /// Handles broker empanelment replies as a chain. Code 2 rebuilds BrokerEmpanelmentMemory
        /// from the screen's success list. Code 0 confirms the broker sent last. Exceptioncode
        /// reports totals and stops, and any other code marks the broker failed. After codes 0 and
        /// 2 and ordinary failures, BrokerEmpList and counter decide whether to send the next
        /// request or finish by fetching the empaneled broker list again.
        /// </summary>
        public void ProcessInstituteBrokerEmpanelmentResponse(EInstituteBrokerEmpanelmentResponse eInstituteBrokerEmpanelmentResponse)
        {
                string errorText = string.Empty;
                try
                {
                    if (eInstituteBrokerEmpanelmentResponse != null)
                    {
                        BrokerEmpanelmentModel replyEmpModel = new BrokerEmpanelmentModel();

                        //If file empty - send generated error msg - Successfully
                        if (eInstituteBrokerEmpanelmentResponse.ReplyCode == 2)
                        {
                            BrokerEmpanelmentVM.GetInstance.ErrorMessage = string.Empty;
                            // Only a non-empty success list rebuilds the memory. The memory is
                            // cleared or created first, so entries that are not in the list are
                            // dropped.
                            if (BrokerEmpanelmentVM.GetInstance.ViewSuccessCollection != null &&
                            BrokerEmpanelmentVM.GetInstance.ViewSuccessCollection.Count > 0)
                            {
                                if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                                {
                                    MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Clear();
                                }
                                else
                                {
                                    MainWindowVM.GetInstance.BrokerEmpanelmentMemory = new Dictionary<long, BrokerEmpanelmentModel>();
                                }
                                foreach (BrokerEmpanelmentModel SuccessCollection in BrokerEmpanelmentVM.GetInstance.ViewSuccessCollection)
                                {
                                    BrokerEmpanelmentModel replyEmpModelNew = new BrokerEmpanelmentModel();
                                    replyEmpModelNew.BrokerName = SuccessCollection.BrokerName;
                                    replyEmpModelNew.BrokerId = SuccessCollection.BrokerId;
                                    replyEmpModelNew.Exchange = SuccessCollection.Exchange;
                                    replyEmpModelNew.strEmpaneledBrokerStatus = SuccessCollection.strEmpaneledBrokerStatus;
                                    replyEmpModelNew.strEmpaneledBrokerType = SuccessCollection.strEmpaneledBrokerType;
                                    replyEmpModelNew.BrokerEmpanelShortName = SuccessCollection.BrokerEmpanelShortName;
                                    // A value limit of 0 or below is stored as 0.
                                    if (SuccessCollection.ValueLimit <= 0)
                                    {
                                        replyEmpModelNew.ValueLimit = 0;
                                    }
                                    else
                                    {
                                        replyEmpModelNew.ValueLimit = SuccessCollection.ValueLimit;
                                    }
                                    replyEmpModelNew.AUDFlag = SuccessCollection.AUDFlag;
                                    replyEmpModelNew.selectedExchange = SuccessCollection.selectedExchange;
                                    replyEmpModelNew.selectedBrokerType = SuccessCollection.selectedBrokerType;
                                    replyEmpModelNew.selectedStatus = SuccessCollection.selectedStatus;
                                    replyEmpModelNew.EmpaneledBrokerStatus = SuccessCollection.EmpaneledBrokerStatus;
                                    replyEmpModelNew.EmpaneledBrokerType = SuccessCollection.EmpaneledBrokerType;
                                    // During auto upload, each rebuilt entry is also queued in
                                    // BrokerEmpList, which later drives one request per entry.
                                    if (BrokerEmpanelmentVM.AutoUploadSubmitStatus)
                                    {
                                        if (BrokerEmpanelmentVM.BrokerEmpList == null)
                                        {
                                            BrokerEmpanelmentVM.BrokerEmpList = new List<BrokerEmpanelmentModel>();
                                        }
                                        BrokerEmpanelmentVM.BrokerEmpList.Add(replyEmpModelNew);
                                    }                                    
                                    

                                    // The key is the reply's SourceMember and the BrokerId joined
                                    // as text and parsed, so member 25 and broker 310 give 25310.
                                    long key = Convert.ToInt64(eInstituteBrokerEmpanelmentResponse.SourceMember.ToString() + SuccessCollection.BrokerId.ToString());
                                    if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                                    {
                                        if (!MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(key))
                                        {
                                            MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Add(key, replyEmpModelNew);
                                        }
                                        else
                                        {
                                            MainWindowVM.GetInstance.BrokerEmpanelmentMemory[key] = replyEmpModelNew;
                                        }
                                    }
                                }
                                    // The screen list is cleared and reloaded from the rebuilt
                                    // memory before the upload flags are moved on.
                                    BrokerEmpanelmentVM.GetInstance.MappedBrokerList.Clear();
                                BrokerEmpanelmentVM.GetInstance.LoadEmpaneledBrokers();
                                // After a file upload, the flags move from file-upload to submit
                                // state. If auto upload was on, it is switched off and the first
                                // queued request is sent.
                                if (BrokerEmpanelmentVM.IsFileUploaded)
                                {
                                        BrokerEmpanelmentVM.MarkFileUploadStatus = false;
                                        BrokerEmpanelmentVM.IsFileUploaded = false;
                                        BrokerEmpanelmentVM.FileUploadSubmitStatus = true;
                                        if (BrokerEmpanelmentVM.AutoUploadSubmitStatus)
                                        {
                                            BrokerEmpanelmentVM.AutoUploadSubmitStatus = false;
                                            BrokerEmpanelmentVM.GetInstance.ProcessBrokerEmpanelmentRequest();
                                        }
                                }
                                // Failure is reported only when every SEBI-counted row failed.
                                // countSebi 5 with 5 errors gives UnableToAddAnyBroker; 5 with 3
                                // errors gives Successfully.
                                if (BrokerEmpanelmentVM.countSebi > 0 && (BrokerEmpanelmentVM.ErrorCollection.Count) == BrokerEmpanelmentVM.countSebi)
                                {
                                    BrokerEmpanelmentVM.GetInstance.ErrorMessage = MessageConstants.UnableToAddAnyBroker;
                                }
                                else
                                {
                                    BrokerEmpanelmentVM.GetInstance.ErrorMessage = MessageConstants.Successfully;
                                }
                            }                            
                        }

                        else if (eInstituteBrokerEmpanelmentResponse.ReplyCode == 0)
                        {
                        // A MessageTag of 70 sets BrokerMasterUpload.
                        if (eInstituteBrokerEmpanelmentResponse.MessageTag == 70)
                        {
                            if (!SIngletonClass.GETInstance.BrokerMasterUpload)
                                SIngletonClass.GETInstance.BrokerMasterUpload = true;
                        }
                            // counter advances on each successful reply, and the chain below
                            // compares it with BrokerEmpList.Count.
                            BrokerEmpanelmentVM.GetInstance.counter++;
                            BrokerEmpanelmentVM.GetInstance.totalSuccessfulRequest = BrokerEmpanelmentVM.GetInstance.totalSuccessfulRequest + 1;
                            //Replacing the empanelment Memory value for one received from the reply
                            long DicKey = Convert.ToInt64(eInstituteBrokerEmpanelmentResponse.SourceMember.ToString() + SIngletonClass.GETInstance.EmpanelBrokerId.ToString());
                            if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                            {
                                // The entry for the broker sent last is fetched before the filter
                                // below rebuilds the dictionary without entries whose upper-cased
                                // AUDFlag equals AUD_DELETION. If the fetched entry's own flag is
                                // not AUD_DELETION, it is put back under the same key with flag
                                // and selection cleared and the reply's login status count. A
                                // deleted broker therefore stays out of memory.
                                if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(DicKey))
                                {
                                    MainWindowVM.GetInstance.BrokerEmpanelmentMemory.TryGetValue(DicKey, out replyEmpModel);
                                }
                                MainWindowVM.GetInstance.BrokerEmpanelmentMemory = (MainWindowVM.GetInstance.BrokerEmpanelmentMemory).Where(a => a.Value.AUDFlag.ToUpper() != CommonStaticStrings.AUD_DELETION).ToDictionary(c => c.Key, c => c.Value);

                                if (replyEmpModel != null && replyEmpModel.AUDFlag != null)
                                {
                                    if (replyEmpModel.AUDFlag != CommonStaticStrings.AUD_DELETION)
                                    {
                                        replyEmpModel.AUDFlag = string.Empty;
                                        replyEmpModel.Isselected = false;
                                        replyEmpModel.LoginStatusCount = eInstituteBrokerEmpanelmentResponse.LoginStatusCount;
                                        if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                                        {
                                            if (!MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(DicKey))
                                            {
                                                MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Add(DicKey, replyEmpModel);
                                            }
                                            else
                                            {
                                                MainWindowVM.GetInstance.BrokerEmpanelmentMemory[DicKey] = replyEmpModel;
                                            }
                                        }
                                    }
                                }
                            }
                        }

                        else
                        {
                            // Exceptioncode shows the processed totals and returns, so the chain
                            // below is not advanced.
                            if (eInstituteBrokerEmpanelmentResponse.ReplyCode == BrokerEmpanelmentVM.Exceptioncode)
                            {
                                BrokerEmpanelmentVM.GetInstance.ErrorMessage = MessageConstants.Processed + BrokerEmpanelmentVM.GetInstance.totalSubmittedRequest.ToString() +
                                 MessageConstants.TotalRequestReceived + BrokerEmpanelmentVM.GetInstance.totalSuccessfulRequest.ToString() + MessageConstants.IsSuccessful +
                                    BrokerEmpanelmentVM.GetInstance.totalUnsuccessfulRequest.ToString();
                                return;
                            }
                            else if (eInstituteBrokerEmpanelmentResponse.ReplyCode != 0)
                            {
                                // Failure. The failed broker's entry, under the same key form as
                                // on success, has its flag and selection cleared, and the failure
                                // is counted. If the key is absent, only the new model created at
                                // the top of the method is changed.
                                long FailKey = Convert.ToInt64(eInstituteBrokerEmpanelmentResponse.SourceMember.ToString() + SIngletonClass.GETInstance.EmpanelBrokerId.ToString());
                                if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(FailKey))
                                    replyEmpModel = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[FailKey];
                                replyEmpModel.AUDFlag = string.Empty;
                                replyEmpModel.Isselected = false;
                                BrokerEmpanelmentVM.GetInstance.totalUnsuccessfulRequest = BrokerEmpanelmentVM.GetInstance.totalUnsuccessfulRequest + 1;
                            }
                            
                        }
                        if (BrokerEmpanelmentVM.BrokerEmpList != null)
                        {
                            // With counter above 0 and below BrokerEmpList.Count, more entries
                            // remain, so the next request is sent. For example, 3 queued with
                            // counter 2 sends the third. At counter 3, the list count is compared
                            // with totalSubmittedRequest instead.
                            if (BrokerEmpanelmentVM.GetInstance.counter != 0 && BrokerEmpanelmentVM.GetInstance.counter < BrokerEmpanelmentVM.BrokerEmpList.Count)
                            {
                                BrokerEmpanelmentVM.GetInstance.ProcessBrokerEmpanelmentRequest();
                            }
                            else if (BrokerEmpanelmentVM.BrokerEmpList.Count == BrokerEmpanelmentVM.GetInstance.totalSubmittedRequest)
                            {
                                // A file-upload submit ends by sending the mark-file-upload
                                // request over an emptied list. For manual uploads it also shows a
                                // pop-up naming a generated CSV file and the memory count.
                                if (BrokerEmpanelmentVM.FileUploadSubmitStatus)
                                {
                                    BrokerEmpanelmentVM.FileUploadSubmitStatus = false;
                                    BrokerEmpanelmentVM.MarkFileUploadStatus = true;
                                    BrokerEmpanelmentVM.BrokerEmpList.Clear();
                                    BrokerEmpanelmentVM.GetInstance.ProcessBrokerEmpanelmentRequest();
                                    BrokerEmpanelmentVM.MarkFileUploadStatus = false;
                                    if(BrokerEmpanelmentVM.ManualUploadSubmitStatus)
                                    {
                                        BrokerEmpanelmentVM.ManualUploadSubmitStatus = false;
                                        string filenameformat = string.Format("{0}_{1}_{2}.csv", DateTime.Now.ToString(CommonConstants.FlieNameWRTDateFormat),
                                            DateTime.Now.ToString(CommonConstants.timeStampFormat), DateTime.Now.ToString(CommonConstants.dateFormat));
                                        PopUpWindow(Path.GetFileName(filenameformat) + " : successfully uploaded " + MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Count.ToString(),
                                            MessageConstants.MessageTitle, MessageConstants.Information);
                                    }
                                }

                                // Batch finished. The empaneled broker list is requested again for
                                // this dealer with key InstId * 10000 + DealerId (InstId 25 and
                                // DealerId 3 give 250003), the totals are shown and isProcessing
                                // is cleared.
                                EInstituteSelectedDealerMappedTraderRequest eInstituteSelectedDealerMappedTraderRequest = new EInstituteSelectedDealerMappedTraderRequest();
                                int DealerTraderId = SIngletonClass.GETInstance.InstId * 10000 + SIngletonClass.GETInstance.DealerId;
                                eInstituteSelectedDealerMappedTraderRequest.MapDealerID = DealerTraderId;
                                eInstituteSelectedDealerMappedTraderRequest.TargetMember = -1;
                                eInstituteSelectedDealerMappedTraderRequest.TargetTrader = -1;
                                eInstituteSelectedDealerMappedTraderRequest.SourceMember = SIngletonClass.GETInstance.InstId;
                                eInstituteSelectedDealerMappedTraderRequest.SourceTrader = SIngletonClass.GETInstance.DealerId;
                                eInstituteSelectedDealerMappedTraderRequest.MessageTag = (uint)MessageType.EmpaneledBrokerList;
                                ProcessInstituteSelectedDealerMappedTraderRequest(eInstituteSelectedDealerMappedTraderRequest);
                                BrokerEmpanelmentVM.GetInstance.ErrorMessage = string.Empty;
                                BrokerEmpanelmentVM.GetInstance.ErrorMessage = MessageConstants.Processed + BrokerEmpanelmentVM.GetInstance.totalSubmittedRequest.ToString() +
                                   MessageConstants.TotalRequestReceived + BrokerEmpanelmentVM.GetInstance.totalSuccessfulRequest.ToString() + MessageConstants.IsSuccessful +
                                    BrokerEmpanelmentVM.GetInstance.totalUnsuccessfulRequest.ToString();
                                BrokerEmpanelmentVM.isProcessing = false;
                            }

                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any exception in the chain sets a generic error, is logged and clears
                    // isProcessing, so the screen is not left marked as busy.
                    BrokerEmpanelmentVM.GetInstance.ErrorMessage = MessageConstants.UnableToProcessRequest;
                    ExceptionUtility.LogError(ex, -1);
                    BrokerEmpanelmentVM.isProcessing = false;
                }
        }

        /// <summary>
        /// Institution settings save request with a blank local timestamp.
        /// </summary>
        public void ProcessInstitutionSettingsRequest(EInstitutionSettingsRequest eInstitutionSettingsRequest)
        {
            eInstitutionSettingsRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstitutionSettingsRequest>(eInstitutionSettingsRequest);
        }

        /// <summary>
        /// Shows the save result. Only on reply code 0 are the edited settings in
        /// dummyiNSTFilesettingsModel copied into iNSTFilesettingsModel, so a failed save leaves
        /// the live settings unchanged.
        /// </summary>
        public void ProcessInstitutionSettingsResponse(EInstitutionSettingsResponse eInstitutionSettingsResponse)
        {
            if ((eInstitutionSettingsResponse.ReplyCode == 0))
            {
                MessageBox.Show(MessageConstants.InstitutionSettingsSavedSuccesffuly + eInstitutionSettingsResponse.ReplyText, MessageConstants.settingHeader,
                  MessageBoxButton.OK, MessageBoxImage.Asterisk);

                iNSTFilesettingsModel.InputFilePath = dummyiNSTFilesettingsModel.InputFilePath;
                iNSTFilesettingsModel.OutputFilePath = dummyiNSTFilesettingsModel.OutputFilePath;
                iNSTFilesettingsModel.DealerReferenceID = dummyiNSTFilesettingsModel.DealerReferenceID;
                iNSTFilesettingsModel.AutoRecallTimer = dummyiNSTFilesettingsModel.AutoRecallTimer;
                iNSTFilesettingsModel.ParentFileUploadMethod = dummyiNSTFilesettingsModel.ParentFileUploadMethod;
                iNSTFilesettingsModel.AutoReportGenIntervalTime = dummyiNSTFilesettingsModel.AutoReportGenIntervalTime;
                iNSTFilesettingsModel.BrokerMasterDailyUpload = dummyiNSTFilesettingsModel.BrokerMasterDailyUpload;
            }
            else
            {
                MessageBox.Show(MessageConstants.InstitutionSettingsSavingFailed + eInstitutionSettingsResponse.ReplyText, MessageConstants.settingHeader,
           MessageBoxButton.OK, MessageBoxImage.Hand);
            }
        }

        public void ProcessEInstituteBrokerLimitsRequest(EInstituteBrokerLimitsRequest eInstituteBrokerLimitsRequest)
        {
            eInstituteBrokerLimitsRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstituteBrokerLimitsRequest>(eInstituteBrokerLimitsRequest);
        }

        /// <summary>
        /// Passes every limits reply to LimitManagementVM first. On success with the default tag,
        /// empaneled brokers of type 1 take the daily INST limit and type 2 the non-INST limit;
        /// other types keep theirs. Mapped trader rows for those brokers take the new limit and
        /// shift their balance by the change, then open grids and limit windows are refreshed.
        /// </summary>
        public void ProcessEInstituteBrokerLimitsResponse(EInstituteBrokerLimitsResponse eInstituteBrokerLimitsResponse)
        {
            LimitManagementVM.GetInstance.ProcessLimitManagementResponse(eInstituteBrokerLimitsResponse);

            if (eInstituteBrokerLimitsResponse.ReplyCode == 0 && eInstituteBrokerLimitsResponse.MessageTag is (int)MessageTags.Default && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
            {
                foreach (var key in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    if (key.Value.EmpaneledBrokerType == 1)
                    {
                        key.Value.ValueLimit = eInstituteBrokerLimitsResponse.DailyInstBroker;
                    }
                    if (key.Value.EmpaneledBrokerType == 2)
                    {
                        key.Value.ValueLimit = eInstituteBrokerLimitsResponse.DailyNonInstBroker;
                    }

                    //Updating the memory inside the BrokerEmpanelmentVM Listview collection
                    if (DealerTraderViewModel.GetInstance.MappedTraderList.Any(a => a.UserMemberId == key.Value.BrokerId))
                    {
                        for (int i = 0; i <= DealerTraderViewModel.GetInstance.MappedTraderList.Count - 1; i++)
                        {
                            if (DealerTraderViewModel.GetInstance.MappedTraderList[i].UserMemberId == key.Value.BrokerId)
                            {
                                // The balance moves by the difference between the new and the old
                                // limit. An old limit of 50 and a new one of 80 add 30 to
                                // BalancedLimit, and a lowered limit subtracts. Only the first
                                // matching row is updated.
                                var previousValueLimit = (key.Value.ValueLimit - DealerTraderViewModel.GetInstance.MappedTraderList[i].ValueLimit);
                                DealerTraderViewModel.GetInstance.MappedTraderList[i].ValueLimit = key.Value.ValueLimit;
                                DealerTraderViewModel.GetInstance.MappedTraderList[i].BalancedLimit += previousValueLimit; break;
                            }
                        }
                    }
                }
                // Windows are refreshed only if open. BrokerLimitsVM.mWindow and
                // BrokerDetailsVM.brokerDetailsWindow act as the open-window markers.
                var dealerTraderWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();
                if (dealerTraderWindow != null)
                {
                    if (dealerTraderWindow.dgMappedTrader.Items != null)
                    {
                        dealerTraderWindow.dgMappedTrader.Items.Refresh();
                    }
                }
                if (BrokerLimitsVM.mWindow != null)
                {
                    BrokerLimitsVM.GetInstance.BrokerLimitsDataCollection();
                }
                if (BrokerDetailsVM.brokerDetailsWindow != null)
                {
                    BrokerDetailsVM.GetInstance.LoadTabsData();
                }

            }
        }

        /// <summary>
        /// Queued as given, without touching LocalTimeStamp; the caller prepares the whole message.
        /// </summary>
        public void ProcessAcceptRejectInstructionAcknowledementUMSRequest(ETraderSplitInstructionRequest eSplitInstructionDetailsUMS)
        {
            SenderController.GetInstance.CheckAvailableMemory<ETraderSplitInstructionRequest>(eSplitInstructionDetailsUMS);
        }

        public void ProcessGetTradeFromTraderRequest(EInstituteInstructionTradeRequest eInstituteInstructionTradeRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EInstituteInstructionTradeRequest>(eInstituteInstructionTradeRequest);
        }

        /// <summary>
        /// Queues the parent instruction personal download, then logs it. MessageTag 9999 is logged
        /// as a manual request and any other tag as automatic.
        /// </summary>
        internal static void ProcessPersonalDownloadParentInstructionRequest(EInstitutePersonalDownloadParentInstructionRequest objEINSTPersonalDownloadParentInstructionRequest)
        {
            objEINSTPersonalDownloadParentInstructionRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstitutePersonalDownloadParentInstructionRequest>(objEINSTPersonalDownloadParentInstructionRequest);
            if (objEINSTPersonalDownloadParentInstructionRequest.MessageTag == 9999)
                GeneratetLogMessage(MessageConstants.ManualParentRequestSTD, MessageTypes.INST_OUT, LogFileType.INST.ToString());
            else
                GeneratetLogMessage(MessageConstants.AutoParentRequestSTD, MessageTypes.INST_OUT, LogFileType.INST.ToString());

        }

        /// <summary>
        /// Split personal download. Only tags other than 9999 are logged, as automatic requests.
        /// </summary>
        internal static void ProcessPersonalDownloadSplitInstructionRequest(EInstitutePersonalDownloadSplitInstructionRequest objEINSTPersonalDownloadSplitInstructionRequest)
        {
            objEINSTPersonalDownloadSplitInstructionRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstitutePersonalDownloadSplitInstructionRequest>(objEINSTPersonalDownloadSplitInstructionRequest);
            if (objEINSTPersonalDownloadSplitInstructionRequest.MessageTag != 9999)
                GeneratetLogMessage(MessageConstants.AutoSplitRequestSTD, MessageTypes.INST_OUT, LogFileType.INST.ToString());
        }

        /// <summary>
        /// Sends an allocation. When strScreen is ConstantValues.allocationStr it is a parent
        /// allocation (EAllocation_45): target, BOLT and split ids are -1 and the values come from
        /// ParentIModel. Otherwise it is a split allocation (ESplitAllocation_25): target and BOLT
        /// ids come from the split's SplitInstructionMemory entry and the values come from model.
        /// </summary>
        internal static void ProcessParentAllocationRequest(ParentInstructionModel ParentIModel, ParentInstructionModel SIModel, MainInstructionModel model, string strScreen)
        {
            EOTParentAllocationRequest oEOTParentAllocationRequest = new EOTParentAllocationRequest();
            int SplitInstructionID = 0;
            if (strScreen == ConstantValues.allocationStr) //For RMA
            {
                oEOTParentAllocationRequest.TargetMember = -1;
                oEOTParentAllocationRequest.TargetTrader = -1;
            }
            else
            {
                // SplitIDcol must parse as an int and exist in SplitInstructionMemory, or
                // Convert.ToInt32 or the indexer throws before anything is sent.
                SplitInstructionID = Convert.ToInt32(model.SplitIDcol);
                oEOTParentAllocationRequest.TargetMember = MainWindowVM.GetInstance.SplitInstructionMemory[SplitInstructionID].MemberID;
                oEOTParentAllocationRequest.TargetTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SplitInstructionID].TraderID;
            }

            oEOTParentAllocationRequest.SourceMember = SIngletonClass.GETInstance.InstId;
            oEOTParentAllocationRequest.SourceTrader = Convert.ToInt32(SIngletonClass.GETInstance.DealerId);
            oEOTParentAllocationRequest.RandomKey = 0;
            oEOTParentAllocationRequest.SequenceNo = 0;
            oEOTParentAllocationRequest.LocalTimeStamp = string.Empty;
            oEOTParentAllocationRequest.NoOfRecords = 1;
            oEOTParentAllocationRequest.DeleteorNot = 1;

            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.MessageTag = (uint)MessageType.EAllocation_45;
            else
                oEOTParentAllocationRequest.MessageTag = (uint)MessageType.ESplitAllocation_25;

            //Keeping -1, Since it needs to be ignored if EAllocation is sent
            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.SplitInstructionID = -1;
            else
                oEOTParentAllocationRequest.SplitInstructionID = SplitInstructionID;

            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.ParentInstructionID = ParentIModel.ParentInstructionID;
            else
                oEOTParentAllocationRequest.ParentInstructionID = model.ParentInstructionID;
            if (strScreen == ConstantValues.allocationStr)
            {
                oEOTParentAllocationRequest.BoltMember = -1;
                oEOTParentAllocationRequest.BoltTrader = -1;
            }
            else
            {
                SplitInstructionID = Convert.ToInt32(model.SplitIDcol);
                oEOTParentAllocationRequest.BoltMember = MainWindowVM.GetInstance.SplitInstructionMemory[SplitInstructionID].MemberID;
                oEOTParentAllocationRequest.BoltTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SplitInstructionID].TraderID;
            }

            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.AUDFlag = ParentIModel.AUDFlag;
            else
                oEOTParentAllocationRequest.AUDFlag = model.AUDFlag;
            oEOTParentAllocationRequest.charFiller = string.Empty;
            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.AllocatedQuantity = Convert.ToInt64(ParentIModel.AbsoluteQuantity);
            else
            {
                oEOTParentAllocationRequest.AllocatedQuantity = Convert.ToInt64(model.Assignedqty);
                // Split allocations are also recorded in RMASendAllocationDictionary under
                // ParentInstructionID, SchemeName and SplitIDcol joined by Dash. Sending again for
                // the same key updates the assigned quantity and marks it submitted as an
                // alteration. A first send stores the model itself.
                string key = model.ParentInstructionID + CommonRegAreaStrings.Dash + model.SchemeName + CommonRegAreaStrings.Dash + model.SplitIDcol;
                if (InstructionsVM.RMASendAllocationDictionary.ContainsKey(key))
                {
                    (InstructionsVM.RMASendAllocationDictionary[key]).Assignedqty = model.Assignedqty;
                    (InstructionsVM.RMASendAllocationDictionary[key]).IsSubmitted = MessageConstants.True;
                    (InstructionsVM.RMASendAllocationDictionary[key]).AUDFlag = AUD_ALTERATION;
                }
                else
                {
                    InstructionsVM.RMASendAllocationDictionary.Add(key, model);
                    (InstructionsVM.RMASendAllocationDictionary[key]).Assignedqty = model.Assignedqty;
                }
            }
            if (strScreen == ConstantValues.allocationStr)
                oEOTParentAllocationRequest.SchemeName = ParentIModel.SchemeName;
            else
                oEOTParentAllocationRequest.SchemeName = model.SchemeName;
            oEOTParentAllocationRequest.IntFiller1 = -1;
            oEOTParentAllocationRequest.ShortFiller1 = -1;
            oEOTParentAllocationRequest.LongFiller1 = -1;
            oEOTParentAllocationRequest.charFiller1 = string.Empty;

            // Logging comes after the send. It uses the parent model for parent allocations and
            // the split model otherwise.
            SenderController.GetInstance.CheckAvailableMemory<EOTParentAllocationRequest>(oEOTParentAllocationRequest);
            if (strScreen == ConstantValues.allocationStr)
            {
                GenerateAllocationLogMessage(ParentIModel, MessageTypes.INST_OUT, MessageConstants.AllocationSent);
            }
            else
            {
                GenerateAllocationLogMessage(model, MessageTypes.INST_OUT, MessageConstants.AllocationSent);
            }
        }
        /// <summary>
        /// Subscribers for allocation replies. The parent allocation route raises
        /// AllocationReceived and any other screen raises SplitReceived; ?.Invoke skips an action
        /// with no subscriber.
        /// </summary>
        public static Action<object, string> AllocationReceived;
        public static Action<object, string> SplitReceived;

        /// <summary>
        /// Routes by the caller's screen string. Both routes pass parentAllocationStr as the second
        /// argument.
        /// </summary>
        public void ProcessInstitueParentAllocationResponse(EOTParentAllocationResponse eInstituteParentAllocationResponse, string screen)
        {
            if (screen == ConstantValues.allocationStr)
                AllocationReceived?.Invoke(eInstituteParentAllocationResponse, ConstantValues.parentAllocationStr);
            else
                SplitReceived?.Invoke(eInstituteParentAllocationResponse, ConstantValues.parentAllocationStr);
        }

        /// <summary>
        /// Parent allocation personal download request, queued and then logged.
        /// </summary>
        internal static void ProcessInstitueParentAllocationRequest(EInstitutePersonalDownloadParentAllocationRequest objEINSTPersonalDownloadParentAllocationRequest)
        {
            objEINSTPersonalDownloadParentAllocationRequest.LocalTimeStamp = string.Empty;
            SenderController.GetInstance.CheckAvailableMemory<EInstitutePersonalDownloadParentAllocationRequest>(objEINSTPersonalDownloadParentAllocationRequest);
            GeneratetLogMessage(MessageConstants.InstParentAllocationPD, MessageTypes.INST_OUT, LogFileType.INST.ToString());
        }

        internal void ProcessInstTraderTradeRequest(EInstituteTraderTradeRequest eInstituteTraderTradeRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EInstituteTraderTradeRequest>(eInstituteTraderTradeRequest);
        }

        internal void ProcessFirstLastTradedStatusRequest(FirstLastTradeStatusRequest fLT)
        {
            SenderController.GetInstance.CheckAvailableMemory<FirstLastTradeStatusRequest>(fLT);
        }

        public static void OtherTerminalOrderRequest(EOtherTerminalOrderRequest objOtherTerminalOrderRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EOtherTerminalOrderRequest>(objOtherTerminalOrderRequest);
        }

        /// <summary>
        /// Applies a successful other-terminal order reply to local memory. The order sent is read
        /// from MemoryManager.DummyOrderOtherTerminalDictionary by split id. If it is there and
        /// InstructionMemory has the split, quantities in InstructionMemory and
        /// OtherTerminalInstructionMemory are adjusted by AUD flag, the OT callback fires, the
        /// reply text is set and existing positions take the new market volume. A non-zero reply
        /// code only re-enables the screen.
        /// </summary>
        public static void OtherTerminalOrderResponse(EOtherTerminalOrderResponse eOtherTerminalOrderResponse)
        {
            if (eOtherTerminalOrderResponse != null)
            {
                OtherTerminalVM.GetInstance.isEnableOtherTerminalScreen = true;
                if (eOtherTerminalOrderResponse.ReplyCode == 0)
                {
                    int SplitInstructionID = eOtherTerminalOrderResponse.SplitInstructionID;
                    MainInstructionModel mwIModel = null;
                    // Key of the first position entry for this split. It is checked later to
                    // decide whether any positions exist.
                    string key = SplitInstructionID.ToString() + CommonRegAreaStrings.Dash + "1";
                    bool isUpdateOTRecord = false;// if true - OT position volume details updated, 
                    try
                    {
                        // A missing split id shows an error and leaves mwIModel null, which skips
                        // all further handling, including the log line.
                        if (MemoryManager.DummyOrderOtherTerminalDictionary.ContainsKey(SplitInstructionID))
                        {
                            MemoryManager.DummyOrderOtherTerminalDictionary.TryGetValue(SplitInstructionID, out mwIModel);
                        }
                        else
                        {
                            MessageBox.Show(CommonConstants.unableToProcessRequest + SplitInstructionID.ToString());
                        }
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1);
                    }
                    if (mwIModel != null)
                    {
                        // Without an InstructionMemory entry nothing is updated, but the reply is
                        // still logged below.
                        if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitInstructionID))
                        {
                            MemoryManager.DummyOrderOtherTerminalDictionary[SplitInstructionID].LastUpdated = eOtherTerminalOrderResponse.InstructionTimeStamp;
                            MemoryManager.DummyOrderOtherTerminalDictionary[SplitInstructionID].LastUpdateInDateTimeFormat = Convert.ToDateTime(eOtherTerminalOrderResponse.InstructionTimeStamp).ToString(CommonConstants.logDateFormat);

                            // Addition. The whole order quantity moves from pending to
                            // other-terminal quantity: pending 1000 and an OT order of 300 leave
                            // 700 pending and 300 OT. A changed market volume sets
                            // isUpdateOTRecord so positions are refreshed below.
                            if (mwIModel.AUDFlag == CommonStaticStrings.AUD_ADDITION)
                            {
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity = Convert.ToInt64(mwIModel.Quantity);
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].PendingQuantity -= Convert.ToInt64(mwIModel.Quantity);
                                if (MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OTMktVolumel != mwIModel.OTMktVolumel)
                                    isUpdateOTRecord = true; // OT position volume details updated, so updating position details in UI                                    
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OTMktVolumel = mwIModel.OTMktVolumel;
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].DGOTMktVolumes = Convert.ToString(mwIModel.OTMktVolumel);

                                if (MemoryManager.DummyOrderOtherTerminalDictionary != null)
                                {
                                    if (MemoryManager.DummyOrderOtherTerminalDictionary.ContainsKey(SplitInstructionID))
                                    {
                                        // The order from the dummy dictionary becomes the OT
                                        // memory entry only if none exists yet; the callback
                                        // receives that record either way.
                                        if (!MainWindowVM.GetInstance.OtherTerminalInstructionMemory.ContainsKey(SplitInstructionID))
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory.Add(SplitInstructionID, MemoryManager.DummyOrderOtherTerminalDictionary[mwIModel.SplitInstructionID]);
                                    }
                                    if (objAddOrUpdateOTCollection != null)
                                    {
                                        objAddOrUpdateOTCollection(MemoryManager.DummyOrderOtherTerminalDictionary[mwIModel.SplitInstructionID]);
                                    }
                                }
                                OtherTerminalVM.GetInstance.ClearForm();
                                OtherTerminalVM.GetInstance.TxtReply = MessageConstants.OrderCreationSuccessful;
                            }
                            else if (mwIModel.AUDFlag == CommonStaticStrings.AUD_ALTERATION)
                            {

                                // Alteration. The OT entry takes the new quantity, and its pending
                                // becomes quantity minus traded, so 500 ordered with 200 traded
                                // gives 300. The instruction's OT quantity is then set to that
                                // pending figure, and its own pending is reduced by the split's
                                // incremental quantity.
                                if (MemoryManager.DummyOrderOtherTerminalDictionary != null)
                                {
                                    if (MemoryManager.DummyOrderOtherTerminalDictionary.ContainsKey(SplitInstructionID))
                                    {
                                        if (MainWindowVM.GetInstance.OtherTerminalInstructionMemory.ContainsKey(SplitInstructionID))
                                        {
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].Quantity = mwIModel.Quantity;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].PendingQuantity = (Convert.ToInt64(mwIModel.Quantity) - MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TradedQuantity);
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AUDFlag = mwIModel.AUDFlag;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TerminalName = mwIModel.TerminalName;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].LastUpdated = eOtherTerminalOrderResponse.InstructionTimeStamp;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].LastUpdateInDateTimeFormat = Convert.ToDateTime(eOtherTerminalOrderResponse.InstructionTimeStamp).ToString(CommonConstants.logDateFormat);
                                            if (MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].OTMktVolumel != mwIModel.OTMktVolumel)
                                                isUpdateOTRecord = true;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].OTMktVolumel = mwIModel.OTMktVolumel;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].DGOTMktVolumes = Convert.ToString(mwIModel.OTMktVolumel);
                                            mwIModel.InstructionStatusDescription = InstructionStatus.AL.ToString();
                                        }
                                    }
                                    if (objAddOrUpdateOTCollection != null)
                                    {
                                        objAddOrUpdateOTCollection(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID]);
                                        OtherTerminalVM.GetInstance.ClearForm();
                                        OtherTerminalVM.GetInstance.TxtReply = MessageConstants.OrderAlterationSuccessful;
                                    }
                                }

                                // These two lines run whether or not the OT memory branch above
                                // found the entry, so OtherTerminalInstructionMemory must already
                                // hold the split id.
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity = MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].PendingQuantity;
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].PendingQuantity -= mwIModel.SplitIncreamentalQuantity;
                            }
                            else if (mwIModel.AUDFlag == CommonStaticStrings.AUD_DELETION)
                            {
                                // Deletion. The deleted quantity returns from other-terminal to
                                // pending: OT 300 with 100 deleted leaves OT 200 and pending up by
                                // 100. The OT entry keeps the quantity, records the deletion and
                                // has pending set to 0.
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity = Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity) - mwIModel.DeletedQuantity;
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].PendingQuantity += mwIModel.DeletedQuantity;
                                if (MemoryManager.DummyOrderOtherTerminalDictionary != null)
                                {
                                    if (MemoryManager.DummyOrderOtherTerminalDictionary.ContainsKey(SplitInstructionID))
                                    {
                                        if (MainWindowVM.GetInstance.OtherTerminalInstructionMemory.ContainsKey(SplitInstructionID))
                                        {
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].Quantity = mwIModel.Quantity.ToString();
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].PendingQuantity =  0;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].DeletedQuantity = mwIModel.DeletedQuantity;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AUDFlag = mwIModel.AUDFlag;
                                            if (MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].OTMktVolumel != mwIModel.OTMktVolumel)
                                                isUpdateOTRecord = true;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].OTMktVolumel = mwIModel.OTMktVolumel;
                                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].DGOTMktVolumes = Convert.ToString(mwIModel.OTMktVolumel);
                                            mwIModel.InstructionStatusDescription = InstructionStatus.CXL.ToString();
                                        }
                                    }
                                    if (objAddOrUpdateOTCollection != null)
                                    {
                                        objAddOrUpdateOTCollection(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[mwIModel.SplitInstructionID]);
                                        OtherTerminalVM.GetInstance.ClearForm();
                                        OtherTerminalVM.GetInstance.TxtReply = MessageConstants.OrderDeletionSuccessful;
                                    }
                                }
                            }
                            else
                            {
                                // Any other AUD flag only clears the form and sets the reply text.
                                OtherTerminalVM.GetInstance.ClearForm();
                                if (mwIModel.AUDFlag == CommonStaticStrings.AUD_ADDITION)
                                {
                                    OtherTerminalVM.GetInstance.TxtReply = MessageConstants.OtherTerminalOrderOk;
                                }
                                else
                                {
                                    OtherTerminalVM.GetInstance.TxtReply = MessageConstants.OrderAlterationSuccessful;
                                }
                            }
                            //setting IsOTPositionAvailable flag to show position icon in Append/Intimate order window if position is recieved
                            if (MainWindowVM.GetInstance.OtherTerminalPositionDictionary.ContainsKey(key))
                            {
                                MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].IsOTPositionAvailable = true;
                                MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].IsOTPositionAvailable = true;
                                //refreshing OT Position window
                                if (OtherTerminalPositionVM.GetInstance.SelectedInstitutionInstruction != null)
                                    if (OtherTerminalPositionVM.GetInstance.SelectedInstitutionInstruction.SplitInstructionID == SplitInstructionID)
                                        OtherTerminalPositionVM.GetInstance.SelectedInstitutionInstruction = null;
                                if (isUpdateOTRecord)               // not to update UI if same position is received
                                {
                                    // A split's position entries are keyed split-1, split-2, up to
                                    // one below the id from GetOTPositionUniqueID; with 3 the loop
                                    // visits -1 and -2. Each takes the new market volume in the
                                    // position list row, if one exists, and in the dictionary
                                    // entry.
                                    int uniqueKey = CommonFunctions.GetOTPositionUniqueID(SplitInstructionID);
                                    string newOTMktVols = Convert.ToString(mwIModel.OTMktVolumel);
                                    for (int i = 1; i < uniqueKey; i++)
                                    {
                                        string identifierKey = SplitInstructionID.ToString() + "-" + i.ToString();
                                        if (OtherTerminalPositionVM.GetInstance.InstitutionInstructionPositionList.Any(a => a.SplitInstructionID == SplitInstructionID && a.UniqueIdentifierID == i))
                                        {
                                            int index = OtherTerminalPositionVM.GetInstance.InstitutionInstructionPositionList
                                                   .IndexOf(OtherTerminalPositionVM.GetInstance.InstitutionInstructionPositionList
                                                   .FirstOrDefault(a => a.SplitInstructionID == SplitInstructionID && a.UniqueIdentifierID == i));
                                            OtherTerminalPositionVM.GetInstance.InstitutionInstructionPositionList[index].OTMktVoll = mwIModel.OTMktVolumel;
                                            OtherTerminalPositionVM.GetInstance.InstitutionInstructionPositionList[index].DGOTMktVols = newOTMktVols;
                                        }
                                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[identifierKey].OTMktVoll = mwIModel.OTMktVolumel;
                                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[identifierKey].DGOTMktVols = newOTMktVols;

                                    }
                                }
                            }
                        }
                        // Logged for every order found in the dummy dictionary, after the updates
                        // above.
                        GeneratetLogMessage(MemoryManager.DummyOrderOtherTerminalDictionary[mwIModel.SplitInstructionID], MessageConstants.InstituteOtherTerminalResponse, MessageTypes.INST_IN);
                    }
                }
            }
        }

        internal static void OtherTerminalPositionRequest(EOtherTerminalPositionRequest objEOtherTerminalPositionRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EOtherTerminalPositionRequest>(objEOtherTerminalPositionRequest);
        }

        /// <summary>
        /// Applies an other-terminal position reply. On code 0, the position read from
        /// MemoryManager.DummyOtherTerminalPositionDictionary is stored or merged under the split
        /// id plus unique id, and its volumes and percentage are derived. The OT and main
        /// instruction entries then advance by the full traded quantity for additions, or the
        /// incremental quantity for other flags. The form reset, reply text, selection clearing and
        /// log run for every non-null reply.
        /// </summary>
        public static void OtherTerminalPositionResponse(EOtherTerminalPositionResponse objEOtherTerminalPositionResponse)
        {
            if (objEOtherTerminalPositionResponse != null)
            {
                int SplitInstructionID = 0;
                string key = string.Empty;
                OtherTerminalPositionVM.GetInstance.IsEnableScreen = true;
                if (objEOtherTerminalPositionResponse.ReplyCode == 0)
                {
                    SplitInstructionID = objEOtherTerminalPositionResponse.SplitInstructionID;
                    // The key joins the split id and the position's UniqueIdentifierID with Dash.
                    // SetOTPositionUniqueID records that id for the volume loop in
                    // OtherTerminalOrderResponse.
                    key = SplitInstructionID.ToString() + CommonRegAreaStrings.Dash + MemoryManager.DummyOtherTerminalPositionDictionary.UniqueIdentifierID.ToString();
                    //storing unique id to generate unique key
                    CommonFunctions.SetOTPositionUniqueID(SplitInstructionID, MemoryManager.DummyOtherTerminalPositionDictionary.UniqueIdentifierID);
                    //setting IsOTPositionAvailable flag to show position icon in Append/Intimate order window if position is recieved
                    MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].IsOTPositionAvailable = true;
                    MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].IsOTPositionAvailable = true;
                    // An existing entry keeps its other fields and takes the new traded quantity,
                    // prices and value. A new key stores the incoming position object.
                    if (MainWindowVM.GetInstance.OtherTerminalPositionDictionary.ContainsKey(key))
                    {
                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OtherTerminalTradedQuantity = MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalTradedQuantity;
                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OtherTerminalAvgPrice = MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalAvgPrice;
                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OtherTerminalAvgPriceInPaise = MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalAvgPriceInPaise;
                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].AvgValue = MemoryManager.DummyOtherTerminalPositionDictionary.AvgValue;
                    }
                    else
                    {
                        MainWindowVM.GetInstance.OtherTerminalPositionDictionary.Add(key, MemoryManager.DummyOtherTerminalPositionDictionary);
                    }

                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].LastUpdated = objEOtherTerminalPositionResponse.InstructionTimeStamp;
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].LastUpdateInDateTimeFormat = Convert.ToDateTime(objEOtherTerminalPositionResponse.InstructionTimeStamp).ToString(CommonConstants.logDateFormat);
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].DG_CuTrdQty = MemoryManager.DummyOtherTerminalPositionDictionary.DG_CuTrdQty;
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OTMktVoll = MemoryManager.DummyOtherTerminalPositionDictionary.OTMktVoll;
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OTPMktVoll = MemoryManager.DummyOtherTerminalPositionDictionary.OTPMktVoll;
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].IncrMktVoll = MemoryManager.DummyOtherTerminalPositionDictionary.IncrMktVoll;
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].DGOTMktVols = Convert.ToString(MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OTMktVoll);
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].DGOTPMktVols = Convert.ToString(MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OTPMktVoll);
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].DGIncrMktVols = Convert.ToString(MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].IncrMktVoll);
                    // The percentage of market volume comes from
                    // CommonFunctions.CalculatePercentMktVol, using the period market volume, the
                    // traded quantity and the incremental market volume.
                    MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].PercentMktVols = CommonFunctions.CalculatePercentMktVol(MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OTPMktVoll, MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].OtherTerminalTradedQuantity, MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key].IncrMktVoll);

                    if (MainWindowVM.GetInstance.OtherTerminalInstructionMemory.ContainsKey(SplitInstructionID))
                    {
                        // Additions add the full traded quantity and value, and other flags add
                        // the incremental ones. For example, 200 traded and an incremental 50 give
                        // 250 traded and pending reduced by 50. The average price is recomputed
                        // from the new total value and quantity and shown to 4 decimals.
                        if (MemoryManager.DummyOtherTerminalPositionDictionary.AUDFlag == CommonStaticStrings.AUD_ADDITION)
                        {
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TradedQuantity += MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalTradedQuantity;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].PendingQuantity -= MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalTradedQuantity;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TotalTradedValue += MemoryManager.DummyOtherTerminalPositionDictionary.AvgValue;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPrice = CommonFunctions.GetTotalAvgPrice(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TotalTradedValue, MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TradedQuantity);
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPriceInString = CommonFunctions.ConvertValue(Convert.ToDouble(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPrice), 4);
                        }
                        else
                        {
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TradedQuantity += MemoryManager.DummyOtherTerminalPositionDictionary.IncreamentalQuantity;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].PendingQuantity -= MemoryManager.DummyOtherTerminalPositionDictionary.IncreamentalQuantity;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TotalTradedValue += MemoryManager.DummyOtherTerminalPositionDictionary.IncrementalAvgValue;
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPrice = CommonFunctions.GetTotalAvgPrice(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TotalTradedValue, MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].TradedQuantity);
                            MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPriceInString = CommonFunctions.ConvertValue(Convert.ToDouble(MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].AvgPrice), 4);
                        }

                        MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].OTMktVolumel = MemoryManager.DummyOtherTerminalPositionDictionary.OTMktVoll;
                        MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitInstructionID].DGOTMktVolumes = Convert.ToString(MemoryManager.DummyOtherTerminalPositionDictionary.OTMktVoll);
                    }

                    // The main instruction moves the same quantity from other-terminal to traded,
                    // recomputes its average price and then refreshes its status in the
                    // instruction list.
                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitInstructionID))
                    {
                        if (MemoryManager.DummyOtherTerminalPositionDictionary.AUDFlag == CommonStaticStrings.AUD_ADDITION)
                        {
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity -= MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalTradedQuantity;
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].TradedQuantity += MemoryManager.DummyOtherTerminalPositionDictionary.OtherTerminalTradedQuantity;
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID], 0);
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPriceInString = CommonFunctions.ConvertValue(Convert.ToDouble(MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPrice), 4);
                        }
                        else
                        {
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OtherTerminalQuantity -= MemoryManager.DummyOtherTerminalPositionDictionary.IncreamentalQuantity;
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].TradedQuantity += MemoryManager.DummyOtherTerminalPositionDictionary.IncreamentalQuantity;
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID], 0);
                            MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPriceInString = CommonFunctions.ConvertValue(Convert.ToDouble(MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].AvgPrice), 4);

                        }

                        MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].OTMktVolumel = MemoryManager.DummyOtherTerminalPositionDictionary.OTMktVoll;
                        MainWindowVM.GetInstance.InstructionMemory[SplitInstructionID].DGOTMktVolumes = Convert.ToString(MemoryManager.DummyOtherTerminalPositionDictionary.OTMktVoll);
                        //To refresh instruction in Inst Instruction List if OT Position is received
                        CommonFunctions.UpdateInstructionStatus(SplitInstructionID);
                    }
                    if (objAddOrUpdateOTPositionCollection != null)
                    {
                        objAddOrUpdateOTPositionCollection(MainWindowVM.GetInstance.OtherTerminalPositionDictionary[key]);
                    }
                    var oPositionWindow = Application.Current.Windows.OfType<OtherTerminalPosition>().FirstOrDefault();
                    if (oPositionWindow != null)
                    {
                        oPositionWindow.dgdPositionList.UnselectAll();
                    }
                }
                // This runs even for non-zero reply codes. SplitInstructionID is then still 0, so
                // the selection check below only clears a record whose split id is 0.
                OtherTerminalPositionVM.GetInstance.ClearForm();
                if (MemoryManager.DummyOtherTerminalPositionDictionary.AUDFlag == CommonStaticStrings.AUD_ADDITION)
                    OtherTerminalPositionVM.GetInstance.txtReply = MessageConstants.OTPositionAddSuccessfully;
                else
                    OtherTerminalPositionVM.GetInstance.txtReply = MessageConstants.InitPositionReceivedSuccessfully;
                //clearing OT Order window selected item 
                if (OtherTerminalVM.GetInstance.SelectedOtherTerminalRecord != null)
                    if (OtherTerminalVM.GetInstance.SelectedOtherTerminalRecord.SplitInstructionID == SplitInstructionID)
                        OtherTerminalVM.GetInstance.SelectedOtherTerminalRecord = null;

                GeneratetLogMessage(MemoryManager.DummyOtherTerminalPositionDictionary, MessageConstants.OtherTerminalPositionResponse, MessageTypes.INST_IN);
            }
        }

        public static void OtherTerminalPDOrderRequest(EOtherTerminalOrderPDRequest eEOtherTerminalOrderPDRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EOtherTerminalOrderPDRequest>(eEOtherTerminalOrderPDRequest);
            GeneratetLogMessage(MessageConstants.SentOtherTerminalPDRequest, MessageTypes.INST_OUT, LogFileType.INST.ToString());
        }

        public static void OtherTerminalPDOrderPositionRequest(EOtherTerminalPositionPDRequest objEOtherTerminalPositionPDRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<EOtherTerminalPositionPDRequest>(objEOtherTerminalPositionPDRequest);
            GeneratetLogMessage(MessageConstants.OtherTerminalPDPositionRequest, MessageTypes.INST_OUT, LogFileType.INST.ToString());
        }

        // Populates the BOWOrderDict dictionary to validate OT and BOW order synchronization
        public static Dictionary<string, int> BOWOrderDict = new Dictionary<string, int>();
        /// <summary>
        /// Loads the day's BOW order file into BOWOrderDict. The header line is skipped. Each
        /// line's first comma field is the key and its second, parsed as an int, is the value; the
        /// first line for a key wins. A missing file leaves the dictionary unchanged, and a second
        /// field that is not an int throws FormatException.
        /// </summary>
        public static void ReadFromBowOrder() //Reading from BOW Order File (done before OTPD Response)
        {
            DirectoryInfo bowOrderDirectory = null;
            string filename = string.Empty;
            string filenameWithPath = string.Empty;
            string TwsBowOrderDateFormat = SIngletonClass.GETInstance.TodaysDateTime.ToString(CommonStaticStrings.DateWithMonthFormat);
            filename = string.Format(CommonConstants.bowOrderFileFormat, TwsBowOrderDateFormat);
            // The folder is resolved against Environment.CurrentDirectory, and the file name is
            // appended to its path as plain text.
            bowOrderDirectory = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, CommonConstants.bowOrderFileFoldeFormat)));
            filenameWithPath = bowOrderDirectory.ToString() + filename;
            List<string> bowOrdersList = new List<string>();
            if (System.IO.File.Exists(filenameWithPath))
            {
                bowOrdersList = File.ReadAllLines(filenameWithPath).ToList();
                for (int i = 1; i < bowOrdersList.Count(); i++)
                {
                    var scripCode=bowOrdersList[i].Split(',')[0];
                    var bowMessageTag = Convert.ToInt32(bowOrdersList[i].Split(',')[1]);
                    if (!BOWOrderDict.ContainsKey(scripCode))
                    {
                        BOWOrderDict.Add(scripCode, bowMessageTag);
                    }
                }                    
            }
        }
        public static StreamWriter objWrite = null;
        /// <summary>
        /// Opens the day's BOW order file for appending and creates the folder if needed. The
        /// header is written only when the file is new. AutoFlush sends every WriteLine to the file
        /// at once.
        /// </summary>
        public static void CreateBOWOrderFile()//For writing BOW orders in since process restart (done after OTPD Response)
        {
            DirectoryInfo bowOrderDirectory = null;
            string filename = string.Empty;
            string filenameWithPath = string.Empty;
            string TwsBowOrderDateFormat = SIngletonClass.GETInstance.TodaysDateTime.ToString(CommonStaticStrings.DateWithMonthFormat);
            filename = string.Format(CommonConstants.bowOrderFileFormat, TwsBowOrderDateFormat);
            bowOrderDirectory = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, CommonConstants.bowOrderFileFoldeFormat)));
            // For a path ending in a separator, GetDirectoryName returns the path without it,
            // which is the folder itself.
            var directoryPath = Path.GetDirectoryName(bowOrderDirectory.ToString());
            if (!Directory.Exists(directoryPath))
            {
                Directory.CreateDirectory(directoryPath);
            }
            filenameWithPath = bowOrderDirectory.ToString() + filename;
            if (!(System.IO.File.Exists(filenameWithPath)))
            {
                objWrite = new StreamWriter(filenameWithPath, true, Encoding.UTF8);
                objWrite.WriteLine(CommonConstants.bowOrderFileHeader);
            }
            else
                objWrite = new StreamWriter(filenameWithPath, true, Encoding.UTF8);
            objWrite.AutoFlush = true;           
        }
        /// <summary>
        /// Opens the file on first use, then appends the scrip code, order id and message tag as
        /// one comma-separated line.
        /// </summary>
        public static void WriteBOWOrderinCSV(OrderModel Oordermodel)
        {
            if (objWrite == null)
                CreateBOWOrderFile();  // BOW order creation occured after OPD response
            objWrite.WriteLine(Oordermodel.ScripCode.ToString() + ',' + Oordermodel.OrderId + ',' + Oordermodel.MessageTag.ToString());            
        }
        /// <summary>
        /// Flushes and closes the shared writer if it was opened.
        /// </summary>
        public static void CloseBowOrderFile()
        {
            if (objWrite != null)
            {
                objWrite.Flush();//shall be able to write into this file even after closing of the price band popup 
                objWrite.Close();
            }
        }

        /// <summary>
        /// Shows the reply text of a user rights update on the institution access rights screen.
        /// </summary>
        public void ProcessInstAdminUserRightsResponse(InstAdminUserRightsResponse oInstAdminUserRightsResponse)
        {
            InstitutionAccessRightsViewModel.ErrorMessage = string.Empty;
            InstitutionAccessRightsViewModel.ErrorMessage = oInstAdminUserRightsResponse.ReplyText;
        }

        public void ProcessInstAdminUserRightsRequest(InstAdminUserRightsRequest eInstAdminUserRightsRequest)
        {
            SenderController.GetInstance.CheckAvailableMemory<InstAdminUserRightsRequest>(eInstAdminUserRightsRequest);
        }

        /// <summary>
        /// Merges one page of empaneled brokers from the personal download into
        /// BrokerEmpanelmentMemory, creating the dictionary if needed. Each of the NoOfRec records
        /// becomes a model keyed by InstId and BrokerId joined as text. An existing entry keeps its
        /// LoginStatusCount and also updates matching mapped trader rows. The broker list row is
        /// replaced in place or appended, and open limit, detail and split windows are refreshed.
        /// An exception is logged and stops the remaining records.
        /// </summary>
        internal static void ProcessInstPersonalDLoadBrokerEmpanelmentResponse(EINSTPersonalDownloadBrokerEmpanelmentUMSResponse eINSTPersonalDownloadBrokerEmpanelmentUMSResponse)
        {
            try
            {
                if (eINSTPersonalDownloadBrokerEmpanelmentUMSResponse != null)
                {
                    int i = eINSTPersonalDownloadBrokerEmpanelmentUMSResponse.NoOfRec;

                    if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory == null)
                    {
                        MainWindowVM.GetInstance.BrokerEmpanelmentMemory = new Dictionary<long, BrokerEmpanelmentModel>();
                    }
                    for (int ctr = 0; ctr < i; ctr++)
                    {
                        BrokerEmpanelmentModel eInstituteBrokerEmpanelmentModel = new BrokerEmpanelmentModel();
                        EINSTBrokerEmpanelmentPersonalDownloadUMS eBrokerEmpanelmentModel = new EINSTBrokerEmpanelmentPersonalDownloadUMS();
                        eBrokerEmpanelmentModel = (EINSTBrokerEmpanelmentPersonalDownloadUMS)eINSTPersonalDownloadBrokerEmpanelmentUMSResponse.lstEINSTBrokerEmpanelmentPersonalDownloadUMS[ctr];
                        eInstituteBrokerEmpanelmentModel.AUDFlag = String.Empty;
                        eInstituteBrokerEmpanelmentModel.BrokerEmpanelShortName = eBrokerEmpanelmentModel.BrokerEmpanelShortName;
                        eInstituteBrokerEmpanelmentModel.BrokerId = eBrokerEmpanelmentModel.BrokerID;
                        eInstituteBrokerEmpanelmentModel.BrokerName = eBrokerEmpanelmentModel.BrokerName;
                        eInstituteBrokerEmpanelmentModel.Exchange = eBrokerEmpanelmentModel.Exchange;
                        eInstituteBrokerEmpanelmentModel.EmpaneledBrokerStatus = eBrokerEmpanelmentModel.EmpaneledBrokerStatus;
                        eInstituteBrokerEmpanelmentModel.EmpaneledBrokerType = eBrokerEmpanelmentModel.EmpaneledBrokerType;
                        eInstituteBrokerEmpanelmentModel.strEmpaneledBrokerStatus = eBrokerEmpanelmentModel.EmpaneledBrokerStatus == 1 ? UserStatus.Active.ToString() : UserStatus.Suspended.ToString();
                        eInstituteBrokerEmpanelmentModel.strEmpaneledBrokerType = eBrokerEmpanelmentModel.EmpaneledBrokerType == 1 ? BrokerType.Inst.ToString() : BrokerType.NonInst.ToString();
                        eInstituteBrokerEmpanelmentModel.InstUserId = SIngletonClass.GETInstance.InstId;
                        eInstituteBrokerEmpanelmentModel.selectedExchange = BrokerEmpanelmentVM.GetSelectedExchangeFromPD(eBrokerEmpanelmentModel.Exchange);
                        eInstituteBrokerEmpanelmentModel.selectedBrokerType = BrokerEmpanelmentVM.GetSelectedEmpanledBrokerTypeFromPD(eBrokerEmpanelmentModel.EmpaneledBrokerType);
                        eInstituteBrokerEmpanelmentModel.selectedStatus = BrokerEmpanelmentVM.GetSelectedEmpaneledBrokerStatusFromPD(eBrokerEmpanelmentModel.EmpaneledBrokerStatus);
                        eInstituteBrokerEmpanelmentModel.ValueLimit = eBrokerEmpanelmentModel.ValueLimit;
                        eInstituteBrokerEmpanelmentModel.SebiRegNo = eBrokerEmpanelmentModel.SebiRegNo;
                        eInstituteBrokerEmpanelmentModel.UtilizedLimit = eBrokerEmpanelmentModel.UtilizedLimit;
                        eInstituteBrokerEmpanelmentModel.Isselected = false;
                        // Key example: InstId 25 and BrokerId 310 give 25310, the same form the
                        // empanelment reply handler uses.
                        long key = Convert.ToInt64(eInstituteBrokerEmpanelmentModel.InstUserId.ToString() + eInstituteBrokerEmpanelmentModel.BrokerId.ToString());

                        if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                        {
                            if (!MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(key))
                            {
                                MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Add(key, eInstituteBrokerEmpanelmentModel);
                            }
                            else
                            {
                                eInstituteBrokerEmpanelmentModel.LoginStatusCount = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[key].LoginStatusCount;
                                MainWindowVM.GetInstance.BrokerEmpanelmentMemory[key] = eInstituteBrokerEmpanelmentModel;
                                //Updating the Mapped Dealer/Broker for any update
                                if (DealerTraderViewModel.GetInstance.MappedTraderList.Any(a => a.UserMemberId == eInstituteBrokerEmpanelmentModel.BrokerId))
                                {
                                    for (int j = 0; j <= DealerTraderViewModel.GetInstance.MappedTraderList.Count - 1; j++)
                                    {
                                        if (DealerTraderViewModel.GetInstance.MappedTraderList[j].UserMemberId == eInstituteBrokerEmpanelmentModel.BrokerId)
                                        {
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].BrokerEmpanelShortName = eBrokerEmpanelmentModel.BrokerEmpanelShortName;
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].Exchange = eBrokerEmpanelmentModel.Exchange;
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].ValueLimit = eBrokerEmpanelmentModel.ValueLimit;
                                            // Utilized limit is scaled down by 10^7, keeping any
                                            // fraction, so 250000000 becomes 25 and 255000000
                                            // becomes 25.5. The balance is the value limit times 100
                                            // minus that amount: a value limit of 50 gives 5000 -
                                            // 25 = 4975.
                                            double convertedValue = eBrokerEmpanelmentModel.UtilizedLimit / Math.Pow(10, 7);//to convert value to double with decimal vlaue
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].UtilizedLimit = convertedValue > 0 ? Convert.ToDouble(CommonFunctions.ConvertValue((double)convertedValue, 2)) : 0;
                                            long totalValueLimit = eBrokerEmpanelmentModel.ValueLimit*100;
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].BalancedLimit = Convert.ToDouble(CommonFunctions.ConvertValue((double)(totalValueLimit - convertedValue), 2));
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].EmpaneledBrokerStatus = eBrokerEmpanelmentModel.EmpaneledBrokerStatus == 1 ? UserStatus.Active.ToString() : UserStatus.Suspended.ToString();
                                            DealerTraderViewModel.GetInstance.MappedTraderList[j].EmpaneledBrokerType = eBrokerEmpanelmentModel.EmpaneledBrokerType == 1 ? BrokerType.Inst.ToString() : BrokerType.NonInst.ToString();
                                            break;
                                        }
                                    }
                                    var dealerTraderWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();
                                    if (dealerTraderWindow != null)
                                    {
                                        if (dealerTraderWindow.dgMappedTrader.Items != null)
                                        {
                                            dealerTraderWindow.dgMappedTrader.Items.Refresh();
                                        }
                                    }
                                }
                            }
                            //Refreshing Datagrind in Employed Broker/Dealer Window
                            if (BrokerEmpanelmentVM.GetInstance != null)
                            {
                                if (BrokerEmpanelmentVM.GetInstance.MappedBrokerList != null)
                                {
                                    // Rows are matched by BrokerId only. An IndexOf result of -1
                                    // means the broker is not listed yet, so the model is
                                    // appended.
                                    int index = BrokerEmpanelmentVM.GetInstance.MappedBrokerList
                                            .IndexOf(BrokerEmpanelmentVM.GetInstance
                                            .MappedBrokerList.FirstOrDefault(a => a.BrokerId == eInstituteBrokerEmpanelmentModel.BrokerId));
                                    if (index != -1)
                                    {
                                        var i1 = index;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].ValueLimit = eInstituteBrokerEmpanelmentModel.ValueLimit;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].Isselected = eInstituteBrokerEmpanelmentModel.Isselected;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].AUDFlag = eInstituteBrokerEmpanelmentModel.AUDFlag;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].BrokerEmpanelShortName = eInstituteBrokerEmpanelmentModel.BrokerEmpanelShortName;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].BrokerId = eInstituteBrokerEmpanelmentModel.BrokerId;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].BrokerName = eInstituteBrokerEmpanelmentModel.BrokerName;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].Exchange = eInstituteBrokerEmpanelmentModel.Exchange;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].EmpaneledBrokerStatus = eInstituteBrokerEmpanelmentModel.EmpaneledBrokerStatus;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].EmpaneledBrokerType = eInstituteBrokerEmpanelmentModel.EmpaneledBrokerType;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].strEmpaneledBrokerStatus = eInstituteBrokerEmpanelmentModel.strEmpaneledBrokerStatus;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].strEmpaneledBrokerType = eInstituteBrokerEmpanelmentModel.strEmpaneledBrokerType;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].InstUserId = eInstituteBrokerEmpanelmentModel.InstUserId;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].selectedExchange = eInstituteBrokerEmpanelmentModel.selectedExchange;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].selectedBrokerType = eInstituteBrokerEmpanelmentModel.selectedBrokerType;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].selectedStatus = eInstituteBrokerEmpanelmentModel.selectedStatus;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].SebiRegNo = eInstituteBrokerEmpanelmentModel.SebiRegNo;
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList[i1].UtilizedLimit = eInstituteBrokerEmpanelmentModel.UtilizedLimit;
                                    }
                                    else
                                    {
                                        BrokerEmpanelmentVM.GetInstance.MappedBrokerList.Add(eInstituteBrokerEmpanelmentModel);
                                    }
                                }
                            }
                        }
                    }
                    var i2 =BrokerLimitsVM.mWindow;
                    if (i2 != null)
                    {
                        BrokerLimitsVM.GetInstance.BrokerLimitsDataCollection();
                    }
                    var broker = BrokerDetailsVM.brokerDetailsWindow;
                    if (broker != null)
                    {
                        BrokerDetailsVM.GetInstance.LoadTabsData();
                    }
                    var oSplitWindow = InstitutionSplitInstructionViewModel.institutionSplitInstructionView;
                    if (oSplitWindow != null)
                    {
                        InstitutionSplitInstructionViewModel.GetInstance.UpdateLimits();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }

        /// <summary>
        /// Applies a broker limits message with the default tag. For each record, every empaneled
        /// broker of type 1 or 2 takes that record's daily INST or non-INST limit, and mapped
        /// trader rows shift their balance by the change. With several records, each pass
        /// overwrites the one before, so the last record's limits remain. Exceptions are logged.
        /// </summary>
        public void ProcessInstituteBrokerLimitsUMS(EInstituteBrokerLimitsUMS oInstituteBrokerLimitsUMS)
        {
            try
            {
                if (oInstituteBrokerLimitsUMS.MessageTag is (int)MessageTags.Default && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                {
                    int i = 0;
                    i = oInstituteBrokerLimitsUMS.NoOfRecords;

                    for (int ctr = 0; ctr < i; ctr++)
                    {
                        EInstituteBrokerLimitsUMSGrp eInstituteBrokerLimitsUMSGrp = new EInstituteBrokerLimitsUMSGrp();
                        eInstituteBrokerLimitsUMSGrp = (EInstituteBrokerLimitsUMSGrp)oInstituteBrokerLimitsUMS.lstEInstituteBrokerLimitsUMSGrp[ctr];

                        foreach (var key in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                        {
                            if (key.Value.EmpaneledBrokerType == 1)
                            {
                                key.Value.ValueLimit = eInstituteBrokerLimitsUMSGrp.DailyInstBroker;
                            }
                            if (key.Value.EmpaneledBrokerType == 2)
                            {
                                key.Value.ValueLimit = eInstituteBrokerLimitsUMSGrp.DailyNonInstBroker;
                            }

                            //Updating the memory inside the BrokerEmpanelmentVM Listview collection
                            if(DealerTraderViewModel.GetInstance.MappedTraderList.Any(a=>a.UserMemberId == key.Value.BrokerId))
                            {
                                for (int j = 0; j <= DealerTraderViewModel.GetInstance.MappedTraderList.Count - 1; j++)
                                {
                                    if (DealerTraderViewModel.GetInstance.MappedTraderList[j].UserMemberId == key.Value.BrokerId)
                                    {
                                        // Same balance rule as the limits reply: the difference
                                        // between the new and the old limit is added to
                                        // BalancedLimit.
                                        var previousValueLimit = (key.Value.ValueLimit - DealerTraderViewModel.GetInstance.MappedTraderList[j].ValueLimit);
                                        DealerTraderViewModel.GetInstance.MappedTraderList[j].ValueLimit = key.Value.ValueLimit;
                                        DealerTraderViewModel.GetInstance.MappedTraderList[j].BalancedLimit += previousValueLimit; break;
                                    }
                                }
                            }
                        }
                    }
                    var dealerTraderWindow = Application.Current.Windows.OfType<DealerTraderView>().FirstOrDefault();
                    if (dealerTraderWindow != null)
                    {
                        if (dealerTraderWindow.dgMappedTrader.Items != null)
                        {
                            dealerTraderWindow.dgMappedTrader.Items.Refresh();
                        }
                    }
                    if(BrokerLimitsVM.mWindow != null)
                    {
                        BrokerLimitsVM.GetInstance.BrokerLimitsDataCollection();
                    }
                    if (BrokerDetailsVM.brokerDetailsWindow != null)
                    {
                        BrokerDetailsVM.GetInstance.LoadTabsData();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }

        /// <summary>
        /// Rebuilds iNSTFilesettingsModel from the first settings record of the reply; any other
        /// records are ignored. A null InputFilePath keeps the new model's default. An empty record
        /// list throws on [0], the error is logged and the previous model stays in place.
        /// </summary>
        internal static void ProcessInstPersonalDLoadMasterDropDownResponse(EINSTSettingsPersonalDownloadUMSResponse eINSTSettingsPersonalDownloadUMSResponse)
        {
            try
            {
                if (eINSTSettingsPersonalDownloadUMSResponse != null)
                {
                    EINSTSettingsPersonalDownloadUMS eINSTSettingsPersonalDownloadUMS = new EINSTSettingsPersonalDownloadUMS();
                    eINSTSettingsPersonalDownloadUMS = (EINSTSettingsPersonalDownloadUMS)eINSTSettingsPersonalDownloadUMSResponse.lstEINSTSettingsPersonalDownloadUMS[0];
                    iNSTFilesettingsModel = new INSTFilesettingsModel();
                    if (eINSTSettingsPersonalDownloadUMS.InputFilePath != null)
                        iNSTFilesettingsModel.InputFilePath = eINSTSettingsPersonalDownloadUMS.InputFilePath;
                    iNSTFilesettingsModel.OutputFilePath = eINSTSettingsPersonalDownloadUMS.OutputFilePath;
                    iNSTFilesettingsModel.ParentFileUploadMethod = eINSTSettingsPersonalDownloadUMS.ParentFileUploadMethod;
                    iNSTFilesettingsModel.AutoRecallTimer = eINSTSettingsPersonalDownloadUMS.AutoRecallTimer;
                    iNSTFilesettingsModel.BrokerMasterDailyUpload = eINSTSettingsPersonalDownloadUMS.BrokerMasterDailyUpload;
                    iNSTFilesettingsModel.DealerReferenceID = eINSTSettingsPersonalDownloadUMS.DealerReferenceID;
                    iNSTFilesettingsModel.AutoReportGenIntervalTime = eINSTSettingsPersonalDownloadUMS.AutoReportGenIntervalTime;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }
}
