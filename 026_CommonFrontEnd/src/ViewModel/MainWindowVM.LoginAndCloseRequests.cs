/*
 * Reads the Login section of the terminal settings to drive start-up logon, builds logon and
 * logoff requests, and handles shutdown and a few screen-opening helpers for the main window.
 * LoginInitiation decides the terminal kind (institution, BOW or Zalvitro), starts the socket
 * client and receiver, decodes stored passwords with the character-shift decrypt, and sends
 * registration, logon or institution authentication requests. On close, Window_Closing_Event picks
 * GenerateInstCloseRequest, GenerateBowCloseRequest and/or GenerateCloseRequest from the logged-in
 * flags in GlobalMemoryBlocks. Much state is shared through the GlobalMemoryBlocks and
 * LoginScreenVM singletons, so the order in which flags are set matters.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.ViewModel.Institution;
using System.Diagnostics;
using System.ComponentModel;
using CommonFrontEnd.View;
using System.Speech;
using System.Speech.Synthesis;
using System.Speech.Recognition;
using System.Timers;
using System.Diagnostics;
using BroadcastHelper;
using System.Collections.Generic;
using Microsoft.Win32;
using System.Text;
using System.Windows.Threading;
using System.Windows.Shell;
using System.Collections.Generic;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using System.Net.Http;
using System.Net.Http.Headers;
using Microsoft.Win32;
using CommonDialog;
using System.Text;
using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.ViewModel
{
    // The request sender, Processor.ClientRequest, under another name.
    using ProcessContext = CommonFrontEnd.Processor.ClientRequest;
    // The time based slice execution screen's view model, whose message the opener clears.
    using MW_ScripVM = CommonFrontEnd.ViewModel.Order.OrderSliceTimeBasedExecutionVM;
    /// <summary>
    /// This is ViewModel class for the MainWindow.xaml
    /// </summary>
    public sealed partial class MainWindowVM : BaseViewModel ,INotifyPropertyChanged
    {
        /// <summary>
        /// Runs the automatic logon from the settings file; order is significant because later
        /// branches read flags set earlier. Terminal flags are settled first, then the socket
        /// client and receiver are started so replies can arrive before any request goes out. Next
        /// the segment and broadcast flags are copied into both GlobalMemoryBlocks and the view
        /// models, then the login password is decoded. Finally exactly one of three logon paths is
        /// taken. Any exception is logged and rethrown to the caller.
        /// </summary>
        private void LoginInitiation()
        {
            try
            {
              
                // Only the exact TrueString value turns bypass on; any other value, including a
                // missing one, skips the bypass block below.
                ByPassLogin = parser.GetSetting(Constants_CFE.Login, Constants_CFE.CanBypassLogin);
                // Declared up front because the Zalvitro branch at the end fills oLogonRequest by
                // ref and reuses it for two requests.
                LogonRequest oLogonRequest;
                UserRegistration registration;
                ProcessContext oLogOn;
                CommonFrontEnd.Controller.ReceiverController _ReceiverControllerObject;
                
                if (ByPassLogin == Constants_CFE.TrueString)
                {
                    // Member and trader IDs are kept as strings here and converted to numbers
                    // further down, after the terminal kind is known.
                    MemberID = parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginMemberID);
                    TraderID = parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginTraderID);

                    // A terminal can only be a BOW terminal when BOW is allowed, whatever the
                    // settings say.
                    if (GlobalMemoryBlocks.GETInstance.IsBowAllowed)
                        GlobalMemoryBlocks.GETInstance.IsBowTerminal = parser.GetSetting(Constants_CFE.Login, Constants_CFE.IsBowTerminal) == Constants_CFE.TrueString;
                    else
                        GlobalMemoryBlocks.GETInstance.IsBowTerminal = false;

                    if (GlobalMemoryBlocks.GETInstance.IsBowAllowed)
                    {
                        // IsZalvitroTerminal becomes true only when the setting equals the
                        // IsNotZalvitroTerminal constant; a missing setting, or BOW not being
                        // allowed, also yields true.
                        if (parser.GetSetting(Constants_CFE.Login, Constants_CFE.IsZalvitroTerminal) != null)
                        {
                            GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal = parser.GetSetting(Constants_CFE.Login, Constants_CFE.IsZalvitroTerminal) == Constants_CFE.IsNotZalvitroTerminal;
                        }
                        else
                        {
                            GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal = true;
                        }
                    }
                    else
                    {
                        GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal = true;
                    }

                    // SkipBow overrides both flags computed above, forcing a plain Zalvitro,
                    // non-BOW terminal.
                    if (GlobalMemoryBlocks.GETInstance.SkipBow)
                    {
                        GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal = true;
                        GlobalMemoryBlocks.GETInstance.IsBowTerminal = false;
                    }

                    // IsInstTerminal is read here as it stands on entry; it is reassigned from
                    // settings further down, after this block.
                    if (GlobalMemoryBlocks.GETInstance.IsBowTerminal && !GlobalMemoryBlocks.GETInstance.IsInstTerminal)
                    {
                        BOWuserid = parser.GetSetting(Constants_CFE.Login, Constants_CFE.BowUserId);
                        BowMappingId = parser.GetSetting(Constants_CFE.Login, Constants_CFE.BowMappingId);

                        // Without a BOW user ID the logon cannot proceed automatically, so the
                        // login screen is shown and the method returns before the socket client is
                        // started.
                        if (string.IsNullOrEmpty(BOWuserid))
                        {
                            //To check wheather LoginScreen is open or not.
                            var LoginScreen = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Login.LoginScreen>().FirstOrDefault();
                            LoginScreen = new CommonFrontEnd.View.Login.LoginScreen();
                            LoginScreen.Owner = Application.Current.MainWindow;
                            LoginScreen.Activate();
                            CommonFunctions.GetWindowsLocation(LoginScreen);
                            LoginScreen.Show();
                            CommonFunctions.AddInWindowsDict(LoginScreen);

                            return;
                        }

                        // The stored BOW password is decoded with shift key 10 and the settings
                        // entry is then overwritten with a blank, so a later run of this method
                        // reads an empty value.
                        if ( GlobalMemoryBlocks.GETInstance.IsBowTerminal)
                        {
                            LoginScreenVM.GETInstanceLogin.BOWUserID = BOWuserid.ToUpper();
                            BowDecrypterdPwd = parser.GetSetting(Constants_CFE.Login, Constants_CFE.BowDecrypterdPwd);
                            LoginScreenVM.GETInstanceLogin.Bowpwd = BowDecrypterdPwd = decrypt(BowDecrypterdPwd.ToCharArray(), 10);
                            TitleBarHelperClass.WritePrivateProfileString(Constants_CFE.Login, Constants_CFE.BowDecrypterdPwd, Constants_CFE.BlankString, TwsINIPath.ToString());
                        }
                    }
                }

                // For an institution terminal that is also a BOW terminal the BOW password is
                // decoded only when present, and the stored value is not blanked.
                if (GlobalMemoryBlocks.GETInstance.IsBowTerminal && GlobalMemoryBlocks.GETInstance.IsInstTerminal)
                {
                    BowDecrypterdPwd = parser.GetSetting(Constants_CFE.Login, Constants_CFE.BowDecrypterdPwd);
                    if (!string.IsNullOrEmpty(BowDecrypterdPwd))
                    {
                        LoginScreenVM.GETInstanceLogin.Bowpwd = BowDecrypterdPwd = decrypt(BowDecrypterdPwd.ToCharArray(), 10);
                    }
                }

                // Default shared memory is set up before the client starts, so the receiver has
                // its stores ready when the first message arrives.
                CommonFrontEnd.SharedMemories.MemoryManager.InitializeDefaultMemory();

                oLogonRequest = new LogonRequest();
                registration = new UserRegistration();
                oLogOn = null;

                // Starts the connection and the receive loop; every request sent below depends on
                // this having run.
                CommonFrontEnd.SharedMemories.MemoryManager.AsynchronousClient.StartClient();
                _ReceiverControllerObject = new CommonFrontEnd.Controller.ReceiverController();
                _ReceiverControllerObject.ReceiveMessage();

                // Convert.ToBoolean gives false for a missing (null) setting and throws
                // FormatException for text other than true or false, which ends up in the catch
                // below.
                GlobalMemoryBlocks.GETInstance.IsBcastEqChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.EquityBcastFlag));
                EqtyBcastFlag = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.EquityBcastFlag));

                GlobalMemoryBlocks.GETInstance.IsBcasDerChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.DervBcastFlag));
                this.DervBcastFlag = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.DervBcastFlag));

                GlobalMemoryBlocks.GETInstance.IsBcastCurChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.CurrBcastFlag));
                this.CurrBcastFlag = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.CurrBcastFlag));


                // The three segment flags feed both the global state and the static LoginScreenVM
                // fields that the segment check and GenerateCloseRequest read later.
                GlobalMemoryBlocks.GETInstance.IsEQXChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.EquitySegChk));
                LoginScreenVM.EquitySegChk = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.EquitySegChk));

                GlobalMemoryBlocks.GETInstance.IsCOMChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.COMSegChk));
                LoginScreenVM.COMSegChk = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.COMSegChk));

                GlobalMemoryBlocks.GETInstance.IsCURChecked = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.CurSegChk));
                LoginScreenVM.CurSegChk = Convert.ToBoolean(parser.GetSetting(Constants_CFE.Login, Constants_CFE.CurSegChk));

                // Institution mode also requires BOW to be allowed; otherwise it is forced off.
                if (GlobalMemoryBlocks.GETInstance.IsBowAllowed)
                    GlobalMemoryBlocks.GETInstance.IsInstTerminal = parser.GetSetting(Constants_CFE.Login, Constants_CFE.IsInstTerminal) == Constants_CFE.TrueString;
                else
                    GlobalMemoryBlocks.GETInstance.IsInstTerminal = false;


                // Institution terminals are identified by institution member and dealer IDs; other
                // terminals use the member and trader IDs read in the bypass block, and Convert
                // gives 0 when those were never read.
                if (GlobalMemoryBlocks.GETInstance.IsInstTerminal)
                {
                    GlobalMemoryBlocks.GETInstance.InstId = Convert.ToInt32(parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginInstMemberID));
                    GlobalMemoryBlocks.GETInstance.DealerId = Convert.ToInt32(parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginDealerID));
                    LoginScreenVM.GETInstanceLogin.AssignInstTerminalRole();
                }
                else
                {
                    GlobalMemoryBlocks.GETInstance.MemberId = Convert.ToUInt32(MemberID);
                    GlobalMemoryBlocks.GETInstance.TraderId = Convert.ToUInt32(TraderID);
                    LoginScreenVM.GETInstanceLogin.AssignRole();
                }

                // The raw setting is stored first and then replaced by its decoded form using
                // passwordShiftKey; a missing setting makes ToCharArray throw, which is logged and
                // rethrown.
                GlobalMemoryBlocks.GETInstance.DecryptedPassword = this.DecrypterdPwd = parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginPassword);
                GlobalMemoryBlocks.GETInstance.DecryptedPassword = this.DecrypterdPwd = decrypt(DecrypterdPwd.ToCharArray(), passwordShiftKey);

                // With no segment selected no logon is sent: a warning is shown, the login screen
                // is opened instead and its show counter is incremented.
                if (!LoginScreenVM.EquitySegChk && !LoginScreenVM.COMSegChk && !LoginScreenVM.CurSegChk)
                {
                    System.Windows.MessageBox.Show(Constants_CFE.SelectAtleastOneSegment, Constants_CFE.Error, MessageBoxButton.OK, MessageBoxImage.Warning);
                    var LoginScreen = System.Windows.Application.Current.Windows.OfType<CommonFrontEnd.View.Login.LoginScreen>().FirstOrDefault();
                    LoginScreen = new CommonFrontEnd.View.Login.LoginScreen();
                    LoginScreen.Owner = Application.Current.MainWindow;
                    LoginScreen.Activate();
                    LoginScreen.Show();
                    CommonFunctions.AddInWindowsDict(LoginScreen);
                    LoginScreenVM.LoginScreenSHowcount++;
                }
                else
                {
                    // The IDs are read again here; DealerId is converted through UInt16 this time,
                    // so a dealer ID above 65535 throws OverflowException.
                    if (GlobalMemoryBlocks.GETInstance.IsInstTerminal)
                    {
                        GlobalMemoryBlocks.GETInstance.InstId = Convert.ToInt32(parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginInstMemberID));
                        GlobalMemoryBlocks.GETInstance.DealerId = Convert.ToUInt16(parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginDealerID));
                        


                        // Target member and trader are -1 and the random key is 0; source fields
                        // carry the institution and dealer IDs.
                        EAuthenticationINSTRequest objINSTAuthInst = new Model.ETIMessageStructure.EAuthenticationINSTRequest();
                        objINSTAuthInst.TargetMember = -1;
                        objINSTAuthInst.TargetTrader = -1;
                        objINSTAuthInst.SourceMember = GlobalMemoryBlocks.GETInstance.InstId;
                        objINSTAuthInst.RandomKey = 0;
                        objINSTAuthInst.SourceTrader = GlobalMemoryBlocks.GETInstance.DealerId;
                        objINSTAuthInst.Password = this.DecrypterdPwd;
                        
                        int[] AdminUserID = new int[1];

                        // Role depends on whether DealerId is found in AdminUserID; a match gives
                        // InstAdmin, otherwise InstDealer.
                        if (AdminUserID.Any(x => x == GlobalMemoryBlocks.GETInstance.DealerId))
                        {
                            GlobalMemoryBlocks.GETInstance.Role = CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString();
                        }
                        else
                        {
                            GlobalMemoryBlocks.GETInstance.Role = CommonFrontEnd.Common.Enumerations.Role.InstDealer.ToString();
                        }

                        // If the socket did not connect at the start, memory, client and receiver
                        // are set up again before sending authentication.
                        if (!GlobalMemoryBlocks.GETInstance.IsScocketConnected)
                        {
                            CommonFrontEnd.SharedMemories.MemoryManager.InitializeDefaultMemory();

                            CommonFrontEnd.SharedMemories.MemoryManager.AsynchronousClient.StartClient();
                            CommonFrontEnd.Controller.ReceiverController _ReceiverControllerObject1 = new CommonFrontEnd.Controller.ReceiverController();
                            _ReceiverControllerObject1.ReceiveMessage();
                        }
                        INSTAuthenticationProcessor INSTAuthenticationInstAdminProcessor = new INSTAuthenticationProcessor();
                        INSTAuthenticationInstAdminProcessor.ProcessLogonRequest(objINSTAuthInst);
                        
                    }
                    else if (!GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal)
                    {
                        GlobalMemoryBlocks.GETInstance.DecryptedPassword = decrypt(parser.GetSetting(Constants_CFE.Login, Constants_CFE.LoginPassword).Trim().ToCharArray(), 10);

                        BowDecrypterdPwd = parser.GetSetting(Constants_CFE.Login, Constants_CFE.BowDecrypterdPwd);
                        LoginScreenVM.GETInstanceLogin.Bowpwd = BowDecrypterdPwd = decrypt(BowDecrypterdPwd.ToCharArray(), 10);
                        TitleBarHelperClass.WritePrivateProfileString(Constants_CFE.Login, Constants_CFE.BowDecrypterdPwd, Constants_CFE.BlankString, TwsINIPath.ToString());
                        // After the BOW password is decoded and blanked in the settings file,
                        // control passes to the BOLT admin registration check.
                        GetInstance.CheckBoltAdminRegistered();
                    }
                    else
                    {
                        // Registration must go out before logon; both reuse the same LogonRequest
                        // object, which CreateLoginRequest refills by ref with the decoded
                        // password.
                        LoginScreenVM.GETInstanceLogin.CreateRegistrationRequest(ref oLogonRequest);
                        oLogOn = new ProcessContext(new CommonFrontEnd.Processor.UserRegistration());
                        oLogOn.ProcessImplication(oLogonRequest);

                        LoginScreenVM.GETInstanceLogin.CreateLoginRequest(this.DecrypterdPwd, ref oLogonRequest);
                        oLogOn = new ProcessContext(new CommonFrontEnd.Processor.LogOn());
                        oLogOn.ProcessImplication(oLogonRequest);
                    }
                }
                // Market mover frequency is only overwritten when the setting has text; values
                // outside the Int16 range throw.
                if (!String.IsNullOrEmpty(parser.GetSetting(Constants_CFE.Login, Constants_CFE.MarketMover)))
                    UtilityApplicationDetails.GetInstance.MarketMoverFrequency = Convert.ToInt16(parser.GetSetting(Constants_CFE.Login, Constants_CFE.MarketMover));
            }
            catch (Exception ex)
            {
                // -1 and the blank string are passed as the log's extra arguments; the exception
                // is rethrown so the caller also sees the failure.
                ExceptionUtility.LogError(ex, -1, Constants_CFE.BlankString);
                throw;
            }
        }

        /// <summary>
        /// Fills a logon request for the EQ market on the FO exchange and also writes the converted
        /// IDs into GlobalMemoryBlocks. IDs go through Convert.ToUInt16, so a null string gives 0
        /// and values above 65535 throw OverflowException. NewPassword and Filler_c are blanked so
        /// no stale data from a reused request is sent.
        /// </summary>
        public void CreateEQXloginRequest(string pwd, ref LogonRequest oLogonRequest)
        {
            oLogonRequest.MemberID = GlobalMemoryBlocks.GETInstance.MemberId = Convert.ToUInt16(MemberID);
            oLogonRequest.TraderID = GlobalMemoryBlocks.GETInstance.TraderId = Convert.ToUInt16(TraderID);
            oLogonRequest.Password = pwd;
            oLogonRequest.Market = (int)Enumerators.Market.EQ;
            oLogonRequest.Exchange = (int)Enumerators.Exchange.FO;
            oLogonRequest.NewPassword = Constants_CFE.BlankString;
            oLogonRequest.Filler_c = Constants_CFE.BlankString;
        }
        /// <summary>
        /// Same as CreateEQXloginRequest except the market is DE; the IDs are again narrowed to
        /// UInt16 and stored globally.
        /// </summary>
        public void CreateDERloginRequest(string pwd, ref LogonRequest oLogonRequest)
        {
            oLogonRequest.MemberID = GlobalMemoryBlocks.GETInstance.MemberId = Convert.ToUInt16(MemberID);
            oLogonRequest.TraderID = GlobalMemoryBlocks.GETInstance.TraderId = Convert.ToUInt16(TraderID);
            oLogonRequest.Password = pwd;
            oLogonRequest.Market = (int)Enumerators.Market.DE;
            oLogonRequest.Exchange = (int)Enumerators.Exchange.FO;
            oLogonRequest.NewPassword = Constants_CFE.BlankString;
            oLogonRequest.Filler_c = Constants_CFE.BlankString;
        }
        /// <summary>
        /// Same as CreateEQXloginRequest except the market is CU; the IDs are again narrowed to
        /// UInt16 and stored globally.
        /// </summary>
        public void CreateCURloginRequest(string pwd, ref LogonRequest oLogonRequest)
        {
            oLogonRequest.MemberID = GlobalMemoryBlocks.GETInstance.MemberId = Convert.ToUInt16(MemberID);
            oLogonRequest.TraderID = GlobalMemoryBlocks.GETInstance.TraderId = Convert.ToUInt16(TraderID);
            oLogonRequest.Password = pwd;
            oLogonRequest.Market = (int)Enumerators.Market.CU;
            oLogonRequest.Exchange = (int)Enumerators.Exchange.FO;
            oLogonRequest.NewPassword = Constants_CFE.BlankString;
            oLogonRequest.Filler_c = Constants_CFE.BlankString;
        }

        /// <summary>
        /// Subtracts key from each character and is the exact inverse of decrypt with the same key.
        /// The caller's array is changed in place, not copied. Example: with key 10, 'A' (65)
        /// becomes '7' (55); the char cast wraps values below zero around the 16-bit range.
        /// </summary>
        public string Encrypt(char[] p, int key)
        {
            for (int i = 0; i < p.Length; i++)
            {
                var lett = p[i];
                lett = (char)(lett - key);
                p[i] = lett;
            }
            string psdword = new string(p);
            return psdword;

        }
        /// <summary>
        /// Adds key to each character in place and returns the result as a new string. Example:
        /// with key 10, '7' (55) becomes 'A' (65), undoing Encrypt. The array passed in is left
        /// holding the decoded text too, and an empty array gives an empty string.
        /// </summary>
        public string decrypt(char[] EncrypterdPwd, int key)
        {
            for (int i = 0; i < EncrypterdPwd.Length; i++)
            {
                var lett = EncrypterdPwd[i];
                lett = (char)(lett + key);
                EncrypterdPwd[i] = lett;
            }
            string psdword = new string(EncrypterdPwd);
            return psdword;
        }

        /// <summary>
        /// Saves the position of each open child window through SetWindowsLocation. Login,
        /// password-change, main, market-watch and login-screen windows are excluded by name
        /// substring. Windows that are not visible, not active and not initialized are skipped only
        /// when all three hold, and minimized windows are skipped because only Normal and Maximized
        /// states pass. Errors are logged and swallowed so a failure here does not interrupt the
        /// caller.
        /// </summary>
        public void WindowLocationSizeSave()
        {
            try
            {
                System.Windows.WindowCollection windows = new System.Windows.WindowCollection();
                windows = App.Current.Windows;
                int count = windows.Count;
                // Iterates from the end of the collection toward index 0.
                for (int i = count - 1; i >= 0; i--)
                {
                    var currentWindow = windows[i];
                    if (new List<String> { Constants_CFE.LoginWindow, Constants_CFE.WindowPasswordChange, Constants_CFE.MainWindow, Constants_CFE.WindowMarketWatch, Constants_CFE.WindowMarketWatchRow, Constants_CFE.WindowLoginScreen }.Any(x => currentWindow.Name.Contains(x)))
                        continue;
                    if (currentWindow.Visibility != Visibility.Visible && currentWindow.IsActive == false && currentWindow.IsInitialized == false)
                        continue;
                    if (currentWindow.WindowState != WindowState.Maximized && currentWindow.WindowState != WindowState.Normal)
                        continue;
                    CommonFunctions.SetWindowsLocation(currentWindow);
                }
            }
            catch (System.Exception ex)
            {

                ExceptionUtility.LogError(ex, -1, Constants_CFE.BlankString);

            }

        }



        /// <summary>
        /// Prepares a UTF-8 CSV file for parent instructions and then asks the server for the
        /// parent-instruction download. The path is the current directory plus the export location,
        /// a folder named by today's date, and a file name built from the institution ID padded to
        /// five digits (42 becomes 00042), the dealer ID and the current time. An existing file
        /// with that name is deleted first, then the header line is written. The writer stays open
        /// in the static Parentwriter field; an IOException is only logged and the request is still
        /// sent.
        /// </summary>
        public static void SaveParentInstructiontoCSVReq()
        {
            DirectoryInfo filelocation = null;
            string filename = string.Empty;
            string completefilelocation = string.Empty;
            string filepath = ConstantMessages.ParentinstructionLocation;
            string CompleteFilePath = filepath + CommonFunctions.GetDate().Date.ToString(ConstantMessages.Fileformat);
            string newfile = ConstantMessages.INSTParentFileName;
            filename = String.Format(newfile, GlobalMemoryBlocks.GETInstance.InstId.ToString().PadLeft(5, '0'), GlobalMemoryBlocks.GETInstance.DealerId.ToString()
                                                                       , DateTime.Now.ToString(ConstantMessages.Timeformatsave));

            // DirectoryInfo is used only to normalise the full path; the directory part is taken
            // from it next so the folder can be created.
            filelocation = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ConstantMessages.INSTPARExportLocation) + CompleteFilePath + ConstantMessages.BackwardSlash + filename));

            string completepath = System.IO.Path.GetDirectoryName(filelocation.ToString());
            if (!Directory.Exists(completepath))
            {
                System.IO.Directory.CreateDirectory(completepath);
            }
            completefilelocation = filelocation.ToString();
            if (File.Exists(completefilelocation))
            {
                System.IO.File.Delete(completefilelocation);
            }
            try
            {
                Parentwriter = new StreamWriter(completefilelocation, true, Encoding.UTF8);
                Parentwriter.Write(ConstantMessages.PARExportHeader);
                Parentwriter.Write(Parentwriter.NewLine);

            }
            catch (IOException exce) { ExceptionUtility.LogError(exce, -1, Constants_CFE.BlankString); }


            // Target member and trader are -1 and the random key is 0, matching the other
            // institution requests; PDType is set to 2.
            CommonFrontEnd.Model.ETIMessageStructure.EInstitutePersonalDownloadParentInstructionRequest instpersonalrequxt = new EInstitutePersonalDownloadParentInstructionRequest();
            instpersonalrequxt.MessageTag = 8888;
            instpersonalrequxt.RandomKey = 0;
            instpersonalrequxt.Filler1 = 0;
            instpersonalrequxt.SourceMember = GlobalMemoryBlocks.GETInstance.InstId;
            instpersonalrequxt.SourceTrader = GlobalMemoryBlocks.GETInstance.DealerId;
            instpersonalrequxt.TargetMember = -1;
            instpersonalrequxt.TargetTrader = -1;
            instpersonalrequxt.PDType = 2;

            INSTAuthenticationProcessor.ProcessPersonalDownloadParentInstructionRequest(instpersonalrequxt);
        }



        /// <summary>
        /// Mirrors SaveParentInstructiontoCSVReq for split instructions: same path and file-naming
        /// rules with the split location, name pattern and header, writer kept in the static
        /// Splitwriter field, and a split-instruction download request sent afterwards with parent
        /// and split instruction IDs set to 0.
        /// </summary>
        public static void SaveSplitInstructiontoCSVReq()
        {
            DirectoryInfo filelocation = null;
            string filename = string.Empty;
            string completefilelocation = string.Empty;
            string filepath = ConstantMessages.SplitinstructionLocation;
            string CompleteFilePath = filepath + CommonFunctions.GetDate().Date.ToString(ConstantMessages.Fileformat);
            string newfile = ConstantMessages.INSTSplitFiileName;
            filename = String.Format(newfile, GlobalMemoryBlocks.GETInstance.InstId.ToString().PadLeft(5, '0'), GlobalMemoryBlocks.GETInstance.DealerId.ToString()
                                                                     , DateTime.Now.ToString(ConstantMessages.Timeformatsave));

            filelocation = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ConstantMessages.INSTSPLExportLocation) + CompleteFilePath + ConstantMessages.BackwardSlash + filename));

            string completepath = System.IO.Path.GetDirectoryName(filelocation.ToString());
            if (!Directory.Exists(completepath))
            {
                System.IO.Directory.CreateDirectory(completepath);
            }
            completefilelocation = filelocation.ToString();
            if (File.Exists(completefilelocation))
            {
                System.IO.File.Delete(completefilelocation);
            }
            try
            {
                Splitwriter = new StreamWriter(completefilelocation, true, Encoding.UTF8);
                Splitwriter.Write(ConstantMessages.SPLExportHeader);
                Splitwriter.Write(Splitwriter.NewLine);

            }
            catch (IOException exce) { ExceptionUtility.LogError(exce, -1, Constants_CFE.BlankString); }

            CommonFrontEnd.Model.ETIMessageStructure.EInstitutePersonalDownloadSplitInstructionRequest instpersonalrequxt = new EInstitutePersonalDownloadSplitInstructionRequest();
            instpersonalrequxt.MessageTag = 7777;
            instpersonalrequxt.RandomKey = 0;
            instpersonalrequxt.Filler1 = 0;
            instpersonalrequxt.SourceMember = GlobalMemoryBlocks.GETInstance.InstId;
            instpersonalrequxt.SourceTrader = GlobalMemoryBlocks.GETInstance.DealerId;
            instpersonalrequxt.TargetMember = -1;
            instpersonalrequxt.TargetTrader = -1;
            instpersonalrequxt.PDType = 2;
            instpersonalrequxt.ParentInstructionID = 0;
            instpersonalrequxt.SplitInstructionID = 0;
            INSTAuthenticationProcessor.ProcessPersonalDownloadSplitInstructionRequest(instpersonalrequxt);
        }

        /// <summary>
        /// Handles the main window's closing event with a Yes/No warning whose default is No.
        /// IsGracefullLoggedOff is set before the answer is known, so it stays true even when the
        /// user declines. When logged in, closing is cancelled and a logoff request is sent
        /// instead. When not logged in, the launcher file is replaced and the processes are killed
        /// outright.
        /// </summary>
        public void Window_Closing_Event(System.ComponentModel.CancelEventArgs e)
        {
            GlobalMemoryBlocks.GETInstance.IsGracefullLoggedOff = true;


            MessageBoxResult result = MessageBox.Show(ConstantMessages.Yes_QUIT + Constants_CFE.NewLine + ConstantMessages.OFFLINE_Warning_Message
           + Constants_CFE.NewLine + Constants_CFE.NewLine + ConstantMessages.ClosingWarningMessage, ConstantMessages.Quit_Title, MessageBoxButton.YesNo, MessageBoxImage.Warning, MessageBoxResult.No);

            // GenerateInstCloseReqflag is raised before the close requests are generated.
            if (result == MessageBoxResult.Yes)
            {

                GenerateInstCloseReqflag = true;
                if (GlobalMemoryBlocks.GETInstance.IsLoggedIN)
                {
                    // The checks run in order, so an institution login takes precedence over a BOW
                    // login, which takes precedence over a Zalvitro terminal; a BOW login sends
                    // both the BOW logoff and the general logoff.
                    if (GlobalMemoryBlocks.GETInstance.IsINSTLoggedIN)
                    {
                        MainWindowVM.GenerateInstCloseRequest();
                    }
                    else if (GlobalMemoryBlocks.GETInstance.IsBOWLoggedIN)
                    {
                        MainWindowVM.GenerateBowCloseRequest();
                        MainWindowVM.GenerateCloseRequest();

                    }
                    else if (GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal)
                    {
                        MainWindowVM.GenerateCloseRequest();
                    }
                    // The window stays open after the requests are sent.
                    e.Cancel = true;
                }
                else
                {
                    BoltProLauncherFileReplace();
                    string Processnames;
                    // The external process name depends on IsProxy; it is killed if running, then
                    // the current process is killed.
                    if (GlobalMemoryBlocks.GETInstance.IsProxy) Processnames = "Eq-Terminal";
                    else
                        Processnames = "TWS";
                    process = Process.GetProcessesByName(Processnames).FirstOrDefault();
                    if (process != null)
                        process.Kill();
                    Process.GetCurrentProcess().Kill();
                    process = Process.GetProcessesByName(ExeProcessName).FirstOrDefault();
                    if (process != null)
                        process.Kill();
                    Process.GetCurrentProcess().Kill();
                }
            }
            else if (result == MessageBoxResult.No)
            {
                // Answering No keeps the window open.
                e.Cancel = true;
            }

        }

        /// <summary>
        /// Sends the BOW logoff through a new BowProcessor and then closes the BOW order file, in
        /// that order.
        /// </summary>
        public static void GenerateBowCloseRequest()
        {
            BowProcessor bowProcessor = new BowProcessor();
            bowProcessor.BowLogoffRequest();
            INSTAuthenticationProcessor.CloseBowOrderFile();
        }

        /// <summary>
        /// Builds the institution close path. For an institution terminal whose NewRole is chief
        /// dealer, dealer-verify, verifier or fund manager (compared with spaces removed), the
        /// instruction PDFs and logs are exported, the parent CSV download is requested and the
        /// trade admin view is told to cancel. Other institution roles send an institution logoff
        /// with the stored decoded password. Non-institution terminals send the same logoff with
        /// member and trader IDs and a fixed no-member password.
        /// </summary>
        public static void GenerateInstCloseRequest()
        {
            if (GlobalMemoryBlocks.GETInstance.IsInstTerminal)
            {
                if ((GlobalMemoryBlocks.GETInstance.NewRole == ConstantMessages.ChiefDealer) || (GlobalMemoryBlocks.GETInstance.NewRole == Constants_CFE.DealerVerify) || (GlobalMemoryBlocks.GETInstance.NewRole == Constants_CFE.Verifier) || (GlobalMemoryBlocks.GETInstance.NewRole.Replace(Constants_CFE.Spaces, Constants_CFE.BlankString) == CommonFrontEnd.Common.Enumerations.Role.FundManager.ToString()))
                {
                    // Split output is exported before parent output, and the PDFs before the
                    // instruction logs.
                    InstitutionParentSplitInstructionViewModel INSTParentSplitViewmodel = new InstitutionParentSplitInstructionViewModel();


                    INSTParentSplitViewmodel.Export_Parent_Split_PDF(ConstantMessages.SplitInstruction);
                    INSTParentSplitViewmodel.Export_Parent_Split_PDF(ConstantMessages.ParentInstruction);
                    INSTParentSplitViewmodel.SaveInstructionLog(ConstantMessages.SplitInstruction);
                    INSTParentSplitViewmodel.SaveInstructionLog(ConstantMessages.ParentInstruction);

                    // The flag is cleared before the parent CSV request, marking this call as
                    // coming from shutdown rather than the parent/split screen.
                    IscallfromParentSplitinfo = false;
                    SaveParentInstructiontoCSVReq();
                    // When no admin trades window is open, one is created and hidden before
                    // CancelApplication is called on the admin trade view model.
                    Saudas_Admin SaudasAdmin = Application.Current.Windows.OfType<Saudas_Admin>().FirstOrDefault();
                    if (SaudasAdmin == null)
                    {
                        SaudasAdmin = new Saudas_Admin();
                        SaudasAdmin.Hide();
                        CommonFrontEnd.ViewModel.Trade.AdminTradeViewVM.GetInstance.CancelApplication(ConstantMessages.TradeSaudasAdmin);  
                    }
                }
                else
                {
                    INSTAuthenticationProcessor objINSTAuthenticationProssorInst = null;
                    string _Password = GlobalMemoryBlocks.GETInstance.DecryptedPassword;
                    ELogOffINSTRequest instLoginRequest = new ELogOffINSTRequest();
                    instLoginRequest.SourceMember = Convert.ToInt32(GlobalMemoryBlocks.GETInstance.InstId);
                    instLoginRequest.SourceTrader = Convert.ToInt32(GlobalMemoryBlocks.GETInstance.DealerId);
                    instLoginRequest.TargetMember = -1;
                    instLoginRequest.TargetTrader = -1;
                    // Padding "0" to eight characters gives "00000000", which parses back to 0, so
                    // the random key is 0.
                    instLoginRequest.RandomKey = int.Parse(0.ToString().PadLeft(8, '0'));
                    instLoginRequest.Password = _Password;
                    objINSTAuthenticationProssorInst = new INSTAuthenticationProcessor();
                    objINSTAuthenticationProssorInst.ProcessInstLogOffRequest(instLoginRequest);
                }
            }
            else
            {
                INSTAuthenticationProcessor objINSTAuthenticationProssorInst = null;
                ELogOffINSTRequest instLoginRequest = new ELogOffINSTRequest();
                instLoginRequest.SourceMember = Convert.ToInt32(GlobalMemoryBlocks.GETInstance.MemberId);
                instLoginRequest.SourceTrader = Convert.ToInt32(GlobalMemoryBlocks.GETInstance.TraderId);
                instLoginRequest.TargetMember = -1;
                instLoginRequest.TargetTrader = -1;
                instLoginRequest.RandomKey = int.Parse(0.ToString().PadLeft(8, '0'));
                instLoginRequest.Password = Constants_CFE.NoMemberPassword;
                objINSTAuthenticationProssorInst = new INSTAuthenticationProcessor();
                objINSTAuthenticationProssorInst.ProcessInstLogOffRequest(instLoginRequest);
            }
        }


        /// <summary>
        /// Sends the general logoff for Zalvitro or institution terminals, carrying the decoded
        /// password and the three segment flags so each selected segment is logged off. BOW
        /// terminals instead get a Yes/No dialog, whose text is captured and written to the
        /// institution error log. If the terminal is not an institution terminal and equity is
        /// connected, the institution server is marked disconnected. The application is closed, and
        /// the institution login flag cleared, only when the user confirms.
        /// </summary>
        public static void GenerateCloseRequest()
        {

            if (GlobalMemoryBlocks.GETInstance.IsZalvitroTerminal || GlobalMemoryBlocks.GETInstance.IsInstTerminal)
            {
                ProcessContext objLogOff = null;
                string pwd = GlobalMemoryBlocks.GETInstance.DecryptedPassword;
                LogOffRequest oLogOffRequest = new LogOffRequest();
                oLogOffRequest.Password = pwd;
                oLogOffRequest.EquitySegChk = LoginScreenVM.EquitySegChk;
                oLogOffRequest.COMSegChk = LoginScreenVM.COMSegChk;
                oLogOffRequest.CurSegChk = LoginScreenVM.CurSegChk;
                objLogOff = new ProcessContext(new CommonFrontEnd.Processor.LogOff());
                objLogOff.ProcessImplication(oLogOffRequest);
            }
            else if (GlobalMemoryBlocks.GETInstance.IsBowTerminal)
            {
                string MessageText = ConstantMessages.QueryCloseBoltWithYesNo;
                bool closeApplication = CustomMessageBoxVM.GetInstance.INSTShowDialog(ConstantMessages.QueryCloseBoltWithYesNo, Constants_CFE.WindowErrorLogin, Constants_CFE.ButtonYesNo);
                WindowCaptureHelper.WindowCaptureHelperInterface(ConstantMessages.QueryCloseBoltWithYesNo, ConstantMessages.QuitConfirmation, CaptureSource.Popup);
                string inputstr = MessageText;
                CommonFunctions.WriteIntoInstitueErrorLogFile(Constants_CFE.OrderReplace, Constants_CFE.BlankString, Constants_CFE.BlankString, Constants_CFE.BlankString,
                 Constants_CFE.BlankString, Constants_CFE.BlankString, inputstr, 0, 0);

                if (!GlobalMemoryBlocks.GETInstance.IsInstTerminal && GlobalMemoryBlocks.GETInstance.IsEqConnected)
                    GlobalMemoryBlocks.GETInstance.IsInstServerConnected = false;

                if (closeApplication)
                {
                    OnCloseApplicationActivity();
                    GlobalMemoryBlocks.GETInstance.IsINSTLoggedIN = false;
                }

            }
        }



        /// <summary>
        /// Opens the time based slice execution screen only for a logged-in user whose role is not
        /// Admin and only when both slicing ID and detail stores exist and hold entries. An open
        /// screen is reused and brought forward; otherwise a new one is created. The screen's error
        /// message is cleared, and the window entry is removed before being added again so the
        /// dictionary holds one entry for it. With no ongoing slicing a message box says so, and a
        /// logged-out or Admin user gets no response at all.
        /// </summary>
        public void TimeBasedSliceExecutionScreen()
        {
            if (GlobalMemoryBlocks.GETInstance.IsLoggedIN)
            {
                if (GlobalMemoryBlocks.GETInstance.Role != CommonFrontEnd.Common.Enumerations.Role.Admin.ToString())
                 {
                    if (GetInstance.TimeBasedOrderSlicingIDMemory != null && GetInstance.TimeBasedOrderSlicingIDMemory.Any() && GetInstance.TimeBasedOrderSlicingDetailMemory != null && GetInstance.TimeBasedOrderSlicingDetailMemory.Any())
                    {
                        CommonFrontEnd.View.Order.OrderSliceTimeBasedExecution timeBasedExecutionScreen = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.OrderSliceTimeBasedExecution>().FirstOrDefault();
                        if (timeBasedExecutionScreen != null)
                        {
                           
                            timeBasedExecutionScreen.Owner = Application.Current.MainWindow;
                            timeBasedExecutionScreen.Show();
                            timeBasedExecutionScreen.Focus();
                        }

                        else
                        {
                            timeBasedExecutionScreen = new CommonFrontEnd.View.Order.OrderSliceTimeBasedExecution();
                            timeBasedExecutionScreen.Owner = Application.Current.MainWindow;
                            timeBasedExecutionScreen.Activate();
                            timeBasedExecutionScreen.Show();
                        }
                        MW_ScripVM.GetInstance.ErrorMessage = string.Empty;
                        CommonFunctions.RemoveFromWindowsDict(timeBasedExecutionScreen?.Name);
                        CommonFunctions.AddInWindowsDict(timeBasedExecutionScreen);



                    }
                    else
                    {
                        MessageBox.Show(ConstantMessages.NoOnGoingSlicing);
                    }
             }

            }


        }

    }



}
