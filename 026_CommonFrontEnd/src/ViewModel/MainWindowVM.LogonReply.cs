/*
 * Processes a LogonReply in one pass. It first saves the login screen's member, trader and segment
 * choices to the settings file and works out the sender location and order-entry mode. It then
 * sets up role, menus and shortcut keys, and branches on the reply code. Code 0 closes the login
 * screen. Code 1 shows the error, resets every segment to logged out and returns. Codes -1 to -6
 * each report one or two segments as disconnected and offer a fresh login or log-off. Clock,
 * block-deal file, broadcast, trader order windows and trade requests follow only for non-failed
 * replies, and shared state lives on SettingsManager.GETInstance and LoginScreenVM statics.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Admin;
using CommonFrontEnd.View.DigitalClock;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.TradeTicker;
using CommonFrontEnd.ViewModel.Trade;
using Microsoft.Win32;
using System;
using System.Diagnostics;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Security;
using System.Security.Principal;
using System.Threading;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Windows.Input;
using Application = System.Windows.Application;
using CheckBox = System.Windows.Controls.CheckBox;
using KeyEventArgs = System.Windows.Input.KeyEventArgs;
using MenuItem = System.Windows.Controls.MenuItem;
using Point = System.Windows.Point;
using Clipboard = System.Windows.Clipboard;
using DataFormats = System.Windows.DataFormats;
using Newtonsoft.Json;
using System.Windows.Media.Effects;
using BroadcastHelper;
using System.Speech.Synthesis;
using static CommonFrontEnd.ViewModel.MainWindowVM;
using System.Globalization;
using Renci.SshNet.Messages;
namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, System.ComponentModel.INotifyPropertyChanged
    {
        /// <summary>
        /// Static handler for an incoming LogonReply. Every segment, login-screen and session flag
        /// it changes is a static on LoginScreenVM or a member of SettingsManager.GETInstance, so
        /// the effects reach beyond this class.
        /// </summary>
        public static void MemoryManager_OnLogonReplyReceived(LogonReply oLogonReply)
        {
            //to enable login if any session get disconnected after successful login
            LoginScreenVM.txtMemberEnability = false;

            // SingleOrDefault returns null when no login screen is open and throws if more than
            // one is, so at most one LoginScreen may be open when a reply arrives. This reference
            // is used later both to close the window and to decide whether a new one must be
            // created.
            LoginScreen Login_window = Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();
            mwindow = Application.Current.Windows.OfType<MainWindow>().FirstOrDefault();

            // The login screen's choices are saved before the reply code is examined, so even a
            // failed logon leaves these member, trader and segment values in the settings file.
            // Each bool is stored upper-cased, so true is written as TRUE.
            parser.AddSetting(UI.FE, UI.CLID, SettingsManager.GETInstance.MemberId.ToString());
            parser.AddSetting(UI.FE, UI.UID, SettingsManager.GETInstance.TraderId.ToString());
            parser.AddSetting(UI.FE, UI.EQSEG, LoginScreenVM.EquitySegChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.COMSEG, LoginScreenVM.COMSegChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.CURSEG, LoginScreenVM.CurSegChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.BRDEQ, LoginScreenVM.EquityBrdChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.BRDDER, LoginScreenVM.DerBrdChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.BRDCUR, LoginScreenVM.CurBrdChk.ToString().ToUpper());
            parser.AddSetting(UI.FE, UI.BRDCOM, LoginScreenVM.CommodityBrdChk.ToString().ToUpper());
            // ClientLOCALIP is reset to UI.AUTO here. The adapter-based branches further down may
            // overwrite it with an IP-MAC value and save the file again.
            parser.AddSetting(UI.FE, UI.ClientLOCALIP, UI.AUTO);
            parser.SaveSettings(TwsINIPath.ToString());

            // Counts every reply received, successful or not.
            LoginScreenVM.loginCount++;

            LogonReply obj = new LogonReply();
            // After this assignment obj and oLogonReply refer to the same reply, so later checks
            // on either name read the same ReplyCode, NormSettNo and FailureCount.
            obj = oLogonReply;

            #region Getting Network INFO 

            // Each member and trader pair has its own sender-location key, built by formatting
            // UI.SenderLocationId with the two ids. The same key is rebuilt below as memberID to
            // test whether a value exists.
            SettingsManager.GETInstance.SenderLocationId = parser.GetSetting(UI.FE, String.Format(UI.SenderLocationId, SettingsManager.GETInstance.MemberId.ToString(), SettingsManager.GETInstance.TraderId.ToString()));

            // The default order-entry mode comes from the separate OS settings parser, not from
            // the FE section of parser.
            UtilityOrderDetails.GETInstance.DefaultOrderEntry = parserOS.GetSetting(UI.OS, UI.DefaultOrderEntryKey);

            SettingsManager.GETInstance.InstTraderPrevLogin = parser.GetSetting(UI.FE, String.Format(UI.InstTraderPrevLogin, SettingsManager.GETInstance.MemberId.ToString(), SettingsManager.GETInstance.TraderId.ToString()));

            // Both fallbacks leave a usable mode. An empty current mode becomes UI.Normal, and a
            // missing default sets both default and current to the Normal enum name.
            if (String.IsNullOrEmpty(UtilityOrderDetails.GETInstance.CurrentOrderEntry))
            {
                UtilityOrderDetails.GETInstance.CurrentOrderEntry = UI.Normal;
            }

            if (UtilityOrderDetails.GETInstance.DefaultOrderEntry == null)
            {
                UtilityOrderDetails.GETInstance.DefaultOrderEntry = OrderEntryWindow.Normal.ToString();
                UtilityOrderDetails.GETInstance.CurrentOrderEntry = UtilityOrderDetails.GETInstance.DefaultOrderEntry;
            }
            #endregion

            SettingsManager.Initialize();

            // The reply's view model object (no class can be named ViewModel beside the namespace of that name).
            BaseViewModel vm = new BaseViewModel();

            TradeRequest oTradeRequest = new TradeRequest();

            // All the role comparisons below run after these two calls.
            AssignRole();
            MenuVisibility();

            // This comparison is case-sensitive against the enum name, unlike the lower-cased
            // Trader comparisons further down.
            if (SettingsManager.GETInstance.Role == Enumerations.Role.Admin.ToString())
            {
                staticDatatobincopiedinFullsnapshotdata();
                CommonFrontEnd.ViewModel.Trade.AdminTradeViewVM.CreateAD2TR();
            }
            #region Menu Short Cut Keys
            // AssignMenuShortCutKeys is an instance method, so this static handler reaches it
            // through GetInstance.
            GetInstance.AssignMenuShortCutKeys();
            #endregion

            #region Logon
            // A null reply skips both this logon section and the login-efficiency section, leaving
            // only the settings writes and the role and menu setup above.
            if (obj != null)
            {
                #region Existing Behaviour
                // Everything in this block, including the sender-location setup and the early
                // return, is skipped for reply code 1.
                if (obj.ReplyCode != 1)
                {
                    if (SettingsManager.GETInstance.Role == Enumerations.Role.Admin.ToString())
                    {
                        #region incremental reading
                        // Incremental reading loads the admin trade file only for segments already
                        // marked connected. These flags are read before this reply's segment
                        // checkboxes are applied further down, so they hold whatever values they
                        // had when the reply arrived.
                        if (LoginScreenVM.GETInstanceLogin.IncrementalChecked)
                        {
                            if (SettingsManager.GETInstance.IsEqConnected)
                            {
                                MasterSharedMemory.ReadAdminTradeBinaryFile(UI.AdminTradeEQBin);
                            }

                            if (SettingsManager.GETInstance.IsCurrConnected)
                            {
                                MasterSharedMemory.ReadAdminTradeBinaryFile(UI.AdminTradeCURBin);
                            }

                            if (SettingsManager.GETInstance.IsCOMConnected)
                            {
                                MasterSharedMemory.ReadAdminTradeBinaryFile(UI.AdminTradeCOMBin);
                            }
                        }
                        #endregion
                    }

                    // The lookup result is stored in SenderLocationId and txnLocIP in one
                    // assignment, and a value is derived below only when that result is null.
                    string memberID = string.Format(UI.SenderLocationId, SettingsManager.GETInstance.MemberId.ToString(), SettingsManager.GETInstance.TraderId.ToString());
                    string txnLocIP;
                    if ((txnLocIP = SettingsManager.GETInstance.SenderLocationId = parser.GetSetting(UI.FE, memberID)) == null)
                    {
                        string traderId = Convert.ToString(SettingsManager.GETInstance.TraderId);
                        // A Trader whose id has more than three characters derives the sender
                        // location from the local adapter. Any other role, or a shorter id, tries
                        // the alternate key first. Role is compared case-insensitively, and a null
                        // Role fails the test.
                        if ((SettingsManager.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower()) && (traderId.Length > 3))
                        {
                            // Send runs the delegate on the captured synchronization context and
                            // waits for it to finish, so SenderLocationId is already set when
                            // execution continues past this call.
                            synchronizationContext.Send(state =>
                            {
                                System.Globalization.TextInfo textInfo = new System.Globalization.CultureInfo("en-US", false).TextInfo;
                                string localIp;
                                IPAddress ip = null;
                                NetworkInterface result = OBRMiscFunctions.GetLocalNetworkInterface();
                                PhysicalAddress macAddress = result.GetPhysicalAddress();
                                IPInterfaceProperties adapterProperties = result.GetIPProperties();
                                // The loop overwrites ip for each IPv4 unicast address, so the
                                // last IPv4 address in the adapter's list is the one used, and
                                // IPv6 entries are skipped.
                                foreach (UnicastIPAddressInformation address in adapterProperties.UnicastAddresses)
                                {
                                    if (address.Address.AddressFamily == AddressFamily.InterNetwork)
                                    {
                                        ip = address.Address;
                                    }
                                }

                                SettingsManager.GETInstance.SenderLocationId = localIp = ip.ToString() + '-' + BitConverter.ToString(macAddress.GetAddressBytes());
                                parser.AddSetting(UI.FE, UI.ClientLOCALIP, localIp);
                                parser.SaveSettings(TwsINIPath.ToString());
                            }, null);
                        }
                        else
                        {
                            // The alternate key formats the same ids with the numeric format
                            // strings UI.SenderLocationId1 and UI.SenderLocationId2, so a value
                            // stored under that formatted form of the ids can still be found.
                            string txnLocIPTrid = String.Format(UI.SenderLocationId, SettingsManager.GETInstance.MemberId.ToString(UI.SenderLocationId1), SettingsManager.GETInstance.TraderId.ToString(UI.SenderLocationId2));
                            SettingsManager.GETInstance.SenderLocationId = txnLocIP = parser.GetSetting(UI.FE, txnLocIPTrid);
                            if (txnLocIP == null)
                            {
                                // With no value under either key, only a Trader gets a derived id.
                                // Any other role continues with SenderLocationId left null.
                                if ((SettingsManager.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower()))
                                {
                                    synchronizationContext.Send(state =>
                                    {
                                        System.Globalization.TextInfo textInfo = new System.Globalization.CultureInfo("en-US", false).TextInfo;

                                        string localIp;
                                        IPAddress ip = null;
                                        NetworkInterface result = OBRMiscFunctions.GetLocalNetworkInterface();
                                        PhysicalAddress macAddress = result.GetPhysicalAddress();
                                        IPInterfaceProperties adapterProperties = result.GetIPProperties();
                                        foreach (UnicastIPAddressInformation address in adapterProperties.UnicastAddresses)
                                        {
                                            if (address.Address.AddressFamily == AddressFamily.InterNetwork)
                                            {
                                                ip = address.Address;
                                            }
                                        }

                                        // Same IP-MAC format as the branch above, also saved as
                                        // ClientLOCALIP.
                                        SettingsManager.GETInstance.SenderLocationId = localIp = ip.ToString() + '-' + BitConverter.ToString(macAddress.GetAddressBytes());
                                        parser.AddSetting(UI.FE, UI.ClientLOCALIP, localIp);
                                        parser.SaveSettings(TwsINIPath.ToString());
                                    }, null);
                                }
                            }
                            else
                            {
                                // A value found under the alternate key is copied to ClientLOCALIP
                                // with member id then trader id appended. For example, member 123
                                // and trader 45 give the key UI.ClientLOCALIP followed by 12345.
                                string txnLocIPTrIDClID = SettingsManager.GETInstance.MemberId.ToString() + SettingsManager.GETInstance.TraderId.ToString();
                                parser.AddSetting(UI.FE, UI.ClientLOCALIP + txnLocIPTrIDClID, txnLocIP);
                                parser.SaveSettings(TwsINIPath.ToString());
                                SettingsManager.GETInstance.SenderLocationId = txnLocIP;
                            }
                        }
                    }

                    #region is internet or lease(for OTP)
                    // Reply code 4321 on a leased line sets the sender location from the adapter
                    // and returns at once. For that reply, none of the segment flags, login screen
                    // closing, broadcast or trade request steps below run.
                    if (obj.ReplyCode == 4321 && SettingsManager.LeasedLineORInternet == UI.LeasedLine)
                    {
                        synchronizationContext.Send(state =>
                        {
                            System.Globalization.TextInfo textInfo = new System.Globalization.CultureInfo("en-US", false).TextInfo;

                            string localIp;
                            IPAddress ip = null;
                            NetworkInterface result = OBRMiscFunctions.GetLocalNetworkInterface();
                            PhysicalAddress macAddress = result.GetPhysicalAddress();
                            IPInterfaceProperties adapterProperties = result.GetIPProperties();
                            foreach (UnicastIPAddressInformation address in adapterProperties.UnicastAddresses)
                            {
                                if (address.Address.AddressFamily == AddressFamily.InterNetwork)
                                {
                                    ip = address.Address;
                                }
                            }

                            SettingsManager.GETInstance.SenderLocationId = localIp = ip.ToString() + '-' + BitConverter.ToString(macAddress.GetAddressBytes());
                        }, null);
                        return;
                    }
                    #endregion
                }
                #endregion

                // Set for every non-null reply that got past the early return, failures included.
                SettingsManager.isSubmitEnable = true;
                //if any failure count while logging for lease connection
                if (obj.ReplyCode != 1 && SettingsManager.LeasedLineORInternet == UI.LeasedLine && (obj.FailureCount == 1))
                {
                    synchronizationContext.Send(state =>
                    {
                        System.Globalization.TextInfo textInfo = new System.Globalization.CultureInfo("en-US", false).TextInfo;

                        string txnLocIP;
                        IPAddress ip = null;
                        NetworkInterface result = OBRMiscFunctions.GetLocalNetworkInterface();
                        PhysicalAddress macAddress = result.GetPhysicalAddress();
                        IPInterfaceProperties adapterProperties = result.GetIPProperties();
                        foreach (UnicastIPAddressInformation address in adapterProperties.UnicastAddresses)
                        {
                            if (address.Address.AddressFamily == AddressFamily.InterNetwork)
                            {
                                ip = address.Address;
                            }
                        }

                        SettingsManager.GETInstance.SenderLocationId = txnLocIP = ip.ToString() + '-' + BitConverter.ToString(macAddress.GetAddressBytes());

                    }, null);

                    // A new timer is created for each such reply. With an interval of 300000 ms,
                    // OTPTimer_Elapsed runs five minutes later.
                    OTPTimer = new System.Timers.Timer();
                    OTPTimer.Elapsed += OTPTimer_Elapsed;
                    OTPTimer.Interval = 300000;
                    OTPTimer.Start();

                }

                // Each ticked segment is marked connected and logged in before the reply code is
                // examined. Code 1 and the negative codes below undo this for the segments they
                // concern.
                if (LoginScreenVM.EquitySegChk)
                {
                    SettingsManager.GETInstance.IsEqConnected = true;
                    CommonFunctions.setLoginStatus((int)LoginResponse.Equity, true);
                }

                if (LoginScreenVM.COMSegChk)
                {
                    SettingsManager.GETInstance.IsCOMConnected = true;
                    CommonFunctions.setLoginStatus((int)LoginResponse.Commodity, true);
                }

                if (LoginScreenVM.CurSegChk)
                {
                    SettingsManager.GETInstance.IsCurrConnected = true;
                    CommonFunctions.setLoginStatus((int)LoginResponse.Currency, true);
                }

                #region Logon Success
                // Code 0 marks the session logged in and closes the login screen.
                if (oLogonReply.ReplyCode == 0)
                {

                    SettingsManager.GETInstance.IsLoggedIN = true;
                    #region Login Screen closing
                    if (Login_window != null)
                    {
                        // The closing handler is detached first, so this programmatic close does
                        // not run Login_Window_Closing_Event.
                        Login_window.Closing -= Login_Window_Closing_Event;
                        Login_window.Close();
                    }
                    #endregion
                }
                #endregion

                #region Logon Failure
                else if (oLogonReply.ReplyCode == 1)
                {
                    string message = UI.CheckLogOnRespFor;
                    if (LoginScreenVM.EquitySegChk)
                    {
                        message = message + UI.EquityLogOnText;
                        if (LoginScreenVM.COMSegChk || LoginScreenVM.CurSegChk)
                            message = message + UI.MessageBoxTextAnd;
                    }

                    if (LoginScreenVM.COMSegChk)
                    {
                        message = message + UI.CommodityLogOnText;
                        if (LoginScreenVM.CurSegChk)
                            message = message + UI.MessageBoxTextAnd;
                    }

                    if (LoginScreenVM.CurSegChk)
                    {
                        message = message + UI.CurrLogOnText;
                    }

                    // ReplyMsg is lower-cased before comparison, so the constants it is matched
                    // against need to be lower-case to match. A credentials mismatch disables the
                    // login screen's LoginEnabilityOpp and its cancel button.
                    if (oLogonReply.ReplyMsg.ToLower() == UI.CrendentialsMismatch)
                    {
                        LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                        LoginScreenVM.GETInstanceLogin.CancelButtonIsEnabled = false;
                    }

                    MessageBoxResult result;
                    // When ReplyMsg matches SessionSubnetText_str, AppendSessionId_str and
                    // SessionId_i are appended before display. Any other message is shown as
                    // received.
                    if (oLogonReply.ReplyMsg.ToLower() == SessionSubnetText_str)
                    {
                        string message2 = oLogonReply.ReplyMsg + AppendSessionId_str + SettingsManager.GETInstance.SessionId_i.ToString();
                        result = System.Windows.MessageBox.Show(Application.Current.MainWindow, message2, UI.Error,
                                   MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    else
                        result = System.Windows.MessageBox.Show(Application.Current.MainWindow, oLogonReply.ReplyMsg, UI.Error,
                                   MessageBoxButton.OK, MessageBoxImage.Error);
                    // All three segments and the overall login state are set back to false,
                    // reversing the flags set above from the checkboxes.
                    SettingsManager.GETInstance.IsLoggedIN = false;
                    SettingsManager.GETInstance.IsCurrConnected = false;
                    SettingsManager.GETInstance.IsCOMConnected = false;
                    SettingsManager.GETInstance.IsEqConnected = false;

                    if (MessageBoxResult.No == result)
                    {
                        GenerateCloseRequest();
                    }

                    else
                    {
                        // An open login screen is only focused. If none is open, a new one is
                        // shown and registered through AddInWindowsDict.
                        if (Login_window != null)
                            Login_window?.Focus();
                        else
                        {
                            Login_window = new LoginScreen();
                            Login_window.Activate();
                            Login_window.Show();
                            CommonFunctions.AddInWindowsDict(Login_window);
                        }


                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Equity, false);
                    CommonFunctions.setLoginStatus((int)LoginResponse.Commodity, false);
                    CommonFunctions.setLoginStatus((int)LoginResponse.Currency, false);
                    // Re-enables the login screen's entry fields so the user can try again, then
                    // returns, so nothing below runs for code 1.
                    LoginScreenVM.GETInstanceLogin.txtLoginEnability = true;
                    LoginScreenVM.GETInstanceLogin.txtBowMemberEnability = true;
                    LoginScreenVM.GETInstanceLogin.txtBowLoginEnability = true;
                    LoginScreenVM.GETInstanceLogin.txtIsInstLoginEnability = true;
                    return;
                }
                #endregion


                #region Logon IN_TIME
                if (oLogonReply.ReplyCode != 1)
                {
                    // The clock is opened or repositioned with a Manual startup location.
                    WindowStartupLocation winStart = WindowStartupLocation.Manual;
                    LoadDigitalClock(winStart);
                }

                #endregion

                #region Read BlockDeal Trade
                if (oLogonReply.ReplyCode != 1)
                {
                    // Loads the block deal trade file once the logon has not failed.
                    ReadBlockDealTradeFile();
                }
                #endregion Read BlockDeal Trade

                #region Logon EQ-X
                // Codes -1 to -6 each report segments as disconnected: -1 equity, -2 currency, -3
                // commodity, -4 equity and commodity, -5 commodity and currency, -6 equity and
                // currency. IsLoggedIN stays true in each case, and -1 also clears IsEQXChecked.
                if (obj.ReplyCode == -1)
                {
                    SettingsManager.GETInstance.IsEqConnected = false;
                    SettingsManager.GETInstance.IsEQXChecked = false;
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    CommonFunctions.setLoginStatus((int)LoginResponse.Equity, false);

                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.EquitySegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);

                    // No logs off through the login screen's log-off handler, and Yes closes any
                    // open login screen without its closing handler. In either case the segment's
                    // checkbox flag is cleared, so the next save at the top of this handler
                    // records it as unticked.
                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);

                    }
                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {

                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }
                    }
                    LoginScreenVM.EquitySegChk = false;
                }
                #endregion
                #region Logon C-TCL
                // Same pattern for the currency segment, except that its flags are updated after
                // the user answers the box.
                if (oLogonReply.ReplyCode == -2)
                {
                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.CurrSegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    SettingsManager.GETInstance.IsCurrConnected = false;
                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
                    }
                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {
                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }

                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Currency, false);
                    LoginScreenVM.CurSegChk = false;
                }
                #endregion
                #region Logon C-DT
                if (oLogonReply.ReplyCode == -3)
                {
                    // Commodity segment only, handled the same way as currency.
                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.ComSegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    SettingsManager.GETInstance.IsCOMConnected = false;
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
                    }
                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {
                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }
                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Commodity, false);
                    LoginScreenVM.COMSegChk = false;

                }
                #endregion
                #region Logon ET-CT
                if (obj.ReplyCode == -4)
                {
                    // Both equity and commodity are cleared together.
                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.EquitySegText + " and " + LoginScreenVM.ComSegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    SettingsManager.GETInstance.IsEqConnected = false;
                    SettingsManager.GETInstance.IsCOMConnected = false;
                    SettingsManager.GETInstance.IsLoggedIN = true;

                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
                    }

                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {

                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }
                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Equity, false);
                    CommonFunctions.setLoginStatus((int)LoginResponse.Commodity, false);
                    LoginScreenVM.EquitySegChk = false;
                    LoginScreenVM.COMSegChk = false;
                }
                #endregion
                #region Logon DT-CT
                if (obj.ReplyCode == -5)
                {
                    // Both commodity and currency are cleared together.
                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.ComSegText + " and " + LoginScreenVM.CurrSegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    SettingsManager.GETInstance.IsCOMConnected = false;
                    SettingsManager.GETInstance.IsCurrConnected = false;
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
                    }

                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {
                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }

                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Currency, false);
                    CommonFunctions.setLoginStatus((int)LoginResponse.Commodity, false);
                    LoginScreenVM.CurSegChk = false;
                    LoginScreenVM.COMSegChk = false;
                }
                #endregion
                #region Logon ET-DT
                if (obj.ReplyCode == -6)
                {
                    // Both equity and currency are cleared together.
                    MessageBoxResult result = System.Windows.MessageBox.Show(UI.DisConnect + LoginScreenVM.EquitySegText + " and " + LoginScreenVM.CurrSegText + ".\n Do you want to login Again?", UI.Error, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    SettingsManager.GETInstance.IsEqConnected = false;
                    SettingsManager.GETInstance.IsCurrConnected = false;
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    if (MessageBoxResult.No == result)
                    {
                        LoginScreenVM.GETInstanceLogin.Btn_LogOff_Click(null);
                    }

                    else if (MessageBoxResult.Yes == result)
                    {
                        if (Login_window != null)
                        {
                            Login_window.Closing -= Login_Window_Closing_Event;
                            Login_window.Close();
                        }
                    }
                    CommonFunctions.setLoginStatus((int)LoginResponse.Equity, false);
                    CommonFunctions.setLoginStatus((int)LoginResponse.Currency, false);
                    LoginScreenVM.EquitySegChk = false;
                    LoginScreenVM.CurSegChk = false;
                }
                #endregion

                // These calls run for every reply that reaches this point, whatever its code.
                MasterSharedMemory.IndentifyRemoteTMCOrder();
                MemoryManager.WarningMessage(obj);
                AssignTitle();

                LoginScreenVM.GETInstanceLogin.OpenFOMWarningMessageBox();

                #region Password To Be Changed
                // When NormSettNo is 218 and the reply is not a failure, the code shows the
                // password-change prompt and marks the session as a grace login. It opens the
                // password window once OK is pressed. The same NormSettNo value also suppresses
                // SendTradeRequest further down.
                if (oLogonReply.NormSettNo == 218 && obj.ReplyCode != 1)
                {
                    싥쌐 = true;
                    var result = System.Windows.MessageBox.Show($"Password is yet to be changed, please change the password (GRACE Login)", $"TIMS {GetInstance.Version}", MessageBoxButton.OK, MessageBoxImage.Warning);
                    SettingsManager.GETInstance.IsLoggedIN = true;
                    SettingsManager.GETInstance.IsGraceLoggedIn = true;
                    if (result == MessageBoxResult.OK)
                    {
                        OpenPasswordWindow();
                    }
                }
                #endregion

                // objLogOnStatus is indexed by the same LoginResponse values used with
                // setLoginStatus above.
                if (objLogOnStatus[(int)LoginResponse.Equity].isLoggedIn)
                    CheckRegulatoryFileDate();

                // Shown for every reply reaching this point, after
                // MemoryManager.WarningMessage(obj) has already run in this handler.
                string message1 = WarningMessageContent;
                CustomMessageBoxVM.GetInstance.NoticeShowDialog(message1, "Member Notice", CustomMessageBoxHealper.MessageType.Warning);

                #region Start Broadcast

                if (oLogonReply.ReplyCode != 1)
                {

                    // Broadcast starts only for a reply that is not a failure.
                    MainWindowVM.GetInstance.StartBroadCast();

                }

                #endregion
                MasterSharedMemory.CheckClientMasterFunctionality();
                // SettingsManager's VersionNo is recorded under the VersionInfo section and
                // written to the settings file.
                parser.AddSetting(UI.VersionInfo, UI.VersionNoKey, SettingsManager.GETInstance.VersionNo);
                parser.SaveSettings(TwsINIPath.ToString());
                // For a Trader, the buy window is opened once in normal mode and once in fast
                // mode, each time after setting CurrentOrderEntry. The fast window is then closed
                // through FastExitCommand with CloseFastOE set. This Role comparison is
                // case-sensitive.
                if (SettingsManager.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    UtilityOrderDetails.GETInstance.CurrentOrderEntry = OrderEntryWindow.Normal.ToString().ToLower();
                    GetInstance.OrderEntryBuyWindow_Click(UI.BuyOrder);
                    // Raises change notification for the UI.BuyOrder name between the two opens.
                    NotifyStaticPropertyChanged(UI.BuyOrder);
                    UtilityOrderDetails.GETInstance.CurrentOrderEntry = OrderEntryWindow.Fast.ToString().ToLower();
                    GetInstance.OrderEntryBuyWindow_Click(UI.BuyOrder);
                    if (FastOrderEntryViewModel.objFOE != null)
                    {
                        CloseFastOE = true;
                        FastOrderEntryViewModel.GetInstance.FastExitCommand();
                    }
                    // Restores the mode read from the OS settings at the start of the handler, so
                    // the two forced modes above do not stay in effect.
                    UtilityOrderDetails.GETInstance.CurrentOrderEntry = UtilityOrderDetails.GETInstance.DefaultOrderEntry;
                }
            }
            #endregion

            #region Login Efficiency

            // A second pass over the same reply, again skipped when the reply is null.
            if (obj != null)
            {
                #region Existing Behaviour
                if (obj.ReplyCode != 1)
                {

                    // Both calls run only when the reply is not a failure.
                    GetRespectiveFXB();
                    Reup();
                }
                #endregion

                // Trade requests go out when NormSettNo is not 218 and the reply is not a failure.
                // The link must also be either not a leased line, or a leased line with
                // FailureCount 0. For example, a leased line with FailureCount 1, the timer case
                // above, sends none.
                if (obj.NormSettNo != 218 && obj.ReplyCode != 1 && SettingsManager.LeasedLineORInternet != UI.LeasedLine)
                {
                    SendTradeRequest();
                }
                else if (obj.NormSettNo != 218 && obj.ReplyCode != 1 && (SettingsManager.LeasedLineORInternet == UI.LeasedLine && oLogonReply.FailureCount == 0))
                {
                    SendTradeRequest();
                }

                // Runs for every non-null reply that reaches here.
                CommonFunctions.OpenAndHideColumnProfiling();
            }

            #endregion

        }

        /// <summary>
        /// Runs when the five-minute OTPTimer elapses. System.Timers.Timer raises Elapsed on a
        /// thread-pool thread when no SynchronizingObject is set, and Close runs only after the
        /// message box is dismissed.
        /// </summary>
        public static void OTPTimer_Elapsed(object sender, ElapsedEventArgs e)
        {

            System.Windows.MessageBox.Show("OTP Failed.", "Connection in Process", MessageBoxButton.OK, MessageBoxImage.Error);
            OTPTimer.Close();

        }

        #region Assign Menu Short Cut Keys

        /// <summary>
        /// Sets menu headers, tooltips and shortcut texts by role, compared case-insensitively. A
        /// null role, or any role other than Admin and Trader, leaves them unchanged.
        /// </summary>
        private void AssignMenuShortCutKeys()
        {
            #region Menu For Admin
            if (SettingsManager.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
            {
                // For Admin, only the delete-order shortcut depends on the flag: UI.F2DeleteOrder
                // when it is UI.TwoClick, UI.CTRLQ otherwise.
                if (ShortCutKeysFlag == UI.TwoClick)
                {
                    PendingOrderHeader = UI.PendingMainAdmin;
                    ttPendingOrder = UI.PendingMainAdmin;
                    hdOrderDelete = UI.DeleteOrderAdmin;
                    hdOrderDeleteShortCutKey = UI.F2DeleteOrder;
                }
                else
                {
                    PendingOrderHeader = UI.PendingMainAdmin;
                    ttPendingOrder = UI.PendingMainAdmin;
                    hdOrderDelete = UI.DeleteOrderAdmin;
                    hdOrderDeleteShortCutKey = UI.CTRLQ;
                }
            }
            #endregion
            #region Menu For Trader
            else if (SettingsManager.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
            {
                // For Trader, the pending-order shortcut is UI.CTRLQ when the flag is
                // UI.ThreeClick, and UI.F2DeleteOrder otherwise.
                if (ShortCutKeysFlag == UI.ThreeClick)
                {
                    PendingOrderHeader = UI.PendingMainAdmin;
                    PendingOrderShortCutKey = UI.CTRLQ;
                    ttPendingOrder = UI.PendingTrader;
                }
                else
                {
                    PendingOrderHeader = UI.PendingMainAdmin;
                    PendingOrderShortCutKey = UI.F2DeleteOrder;
                    ttPendingOrder = UI.PendingTrader;
                }
                // The trade limits tooltip and shortcut are set for every Trader, whatever
                // ShortCutKeysFlag holds.
                ttTradeLimits = UI.TradeLimitsTrader;
                TradeLimitsShortCutKey = UI.F4TradeLimits;
            }
            #endregion
        }
        #endregion

        #region Load Digital Clock

        /// <summary>
        /// Reuses the first open CustomDigitalWindow if there is one, otherwise creates one. The
        /// parameter is the startup location, and its enum name also chooses the positioning helper
        /// for an existing window.
        /// </summary>
        public static void LoadDigitalClock(WindowStartupLocation Digiclock)
        {
            CustomDigitalWindow Digi_window = Application.Current.Windows.OfType<CustomDigitalWindow>().FirstOrDefault();
            if (Digi_window != null)
            {
                Digi_window.Activate();

                int width = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString());
                int height = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString());
                // The enum name (Manual, CenterScreen or CenterOwner) is compared with
                // UI.Tradeticker. A match uses the trade-ticker positioning helper, and any other
                // value uses the general one.
                if (Digiclock.ToString() == UI.Tradeticker)
                    CommonFunctions.GetWindowsLocationForTradeTicker(Digi_window);
                else
                    CommonFunctions.GetWindowsLocation(Digi_window);
                Digi_window.Show();
            }
            else
            {
                Digi_window = new CustomDigitalWindow();
                Digi_window.Activate();

                int width = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString());
                int height = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString());


                // WPF applies WindowStartupLocation when a window is first shown, so it is set
                // only on the new window, which always goes through the general positioning
                // helper.
                Digi_window.WindowStartupLocation = Digiclock;

                CommonFunctions.GetWindowsLocation(Digi_window);
                Digi_window.Show();
            }

        }
        #endregion
        #region Open TradeTicker

        /// <summary>
        /// Follows the LoadDigitalClock pattern for the trade ticker window with the branches
        /// reversed. A new ticker always uses the general helper. An existing one uses the
        /// ticker-specific helper when the location name matches UI.Tradeticker, then is shown and
        /// focused.
        /// </summary>
        public static void LoadTradeTicker(WindowStartupLocation Tradeticker)
        {
            View.TradeTicker.TradeTicker TT_window = Application.Current.Windows.OfType<View.TradeTicker.TradeTicker>().FirstOrDefault();
            if (TT_window == null)
            {
                TT_window = new View.TradeTicker.TradeTicker();
                TT_window.Activate();

                int width = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString());
                int height = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString());




                TT_window.WindowStartupLocation = Tradeticker;


                CommonFunctions.GetWindowsLocation(TT_window);
                TT_window.Show();
            }
            else
            {
                int width = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString());
                int height = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString());
                if (Tradeticker.ToString() == UI.Tradeticker)
                    CommonFunctions.GetWindowsLocationForTradeTicker(TT_window);
                else
                    CommonFunctions.GetWindowsLocation(TT_window);
                TT_window.Show();
                TT_window.Focus();
            }
        }
        #endregion
    }
}
