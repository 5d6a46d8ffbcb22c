/*
 * Backs the settings window that edits four IP and port pairs for the current connectivity mode
 * and connection type, reading them from and writing them to the Bolt INI file. Checking leased
 * line or internet clears the other box and runs onChangeOfConnectivityMode, which maps the mode
 * to an INI section with FindConnectionModeFlag, clears the ports, reads that section and pushes
 * the IPs into the window's text boxes. SaveChanges validates the four IPs taken straight from the
 * window, then writes each IP and port to that section, and writes the mode and connection type to
 * the TWS INI file through MainWindowVM.parser. The IP values, the ports other than port 1, the
 * mode and InstFlag sit in static fields, so every instance of this view model shares them.
 * Methods that touch the view find the INSTSettings window through Application.Current.Windows.
 */
using System;
using System.Text.RegularExpressions;
using System.Windows;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.View.Settings;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Settings
{
    public class INSTSettingsVM : BaseViewModel
    {
        public static bool IsChangeClicked = false;
        /// <summary>
        /// Current connection type: it starts as the internet flag, each checkbox setter overwrites
        /// it when checked, and SaveChanges writes it to the TWS INI status section only after all
        /// four ports pass validation.
        /// </summary>
        public static string InstFlag = Constants.ConnectionModeInternetFlag;

        /// <summary>
        /// Resolved once, when the type is initialized, against the current directory at that
        /// moment, so a later change of working directory does not move this path.
        /// </summary>
        public static DirectoryInfo BoltINIPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Constants.BoltINIPath)));
        public static IniParser boltparser = new IniParser(BoltINIPath.ToString());

        /// <summary>
        /// Connection type read back from the TWS INI status section in the constructor; when it is
        /// null, the leased-line default set just before it stays in effect.
        /// </summary>
        public static string CheckInstConnection;
        private static string _INSTIP1Prod;
        private static string _INSTIP2Prod;
        private static string _INSTIP3Prod;
        private static string _INSTIP4Prod;
        private static string _INSTBCastIP1Prod;
        /// <summary>
        /// Port 1's backing field is per instance, while ports 2 to 4 and the broadcast port are
        /// held in static fields behind instance properties, so those four values are shared by all
        /// instances.
        /// </summary>
        private string _INSTPort1Prod;
        private static string _INSTPort2Prod;
        private static string _INSTPort3Prod;
        private static string _INSTPort4Prod;
        private static string _INSTPort1BCastProd;
        /// <summary>
        /// Filled in the constructor with the Production and Simulation names from
        /// ConnectivityModeList, in that order.
        /// </summary>
        private static ObservableCollection<string> _ConnectivityINSTModeList;
        private static string _INSTModeSelection;
        public static string INSTIP1Prod
        {
            get { return _INSTIP1Prod; }
            set { _INSTIP1Prod = value; NotifyStaticPropertyChanged(nameof(INSTIP1Prod)); }
        }
        public static string INSTIP2Prod
        {
            get { return _INSTIP2Prod; }
            set { _INSTIP2Prod = value; NotifyStaticPropertyChanged(nameof(INSTIP2Prod)); }
        }
        public static string INSTIP3Prod
        {
            get { return _INSTIP3Prod; }
            set { _INSTIP3Prod = value; NotifyStaticPropertyChanged(nameof(INSTIP3Prod)); }
        }
        public static string INSTIP4Prod
        {
            get { return _INSTIP4Prod; }
            set { _INSTIP4Prod = value; NotifyStaticPropertyChanged(nameof(INSTIP4Prod)); }
        }
        public static string INSTBCastIP1Prod
        {
            get { return _INSTBCastIP1Prod; }
            set { _INSTBCastIP1Prod = value; NotifyStaticPropertyChanged(nameof(INSTBCastIP1Prod)); }
        }
        public string INSTPort1Prod
        {
            get { return _INSTPort1Prod; }
            set { _INSTPort1Prod = value; NotifyPropertyChanged(nameof(INSTPort1Prod)); }
        }
        public string INSTPort2Prod
        {
            get { return _INSTPort2Prod; }
            set { _INSTPort2Prod = value; NotifyPropertyChanged(nameof(INSTPort2Prod)); }
        }
        public string INSTPort3Prod
        {
            get { return _INSTPort3Prod; }
            set { _INSTPort3Prod = value; NotifyPropertyChanged(nameof(INSTPort3Prod)); }
        }
        public string INSTPort4Prod
        {
            get { return _INSTPort4Prod; }
            set { _INSTPort4Prod = value; NotifyPropertyChanged(nameof(INSTPort4Prod)); }
        }
        public string INSTPort1BCastProd
        {
            get { return _INSTPort1BCastProd; }
            set { _INSTPort1BCastProd = value; NotifyPropertyChanged(nameof(INSTPort1BCastProd)); }
        }
        public static ObservableCollection<string> ConnectivityINSTModeList
        {
            get { return _ConnectivityINSTModeList; }
            set { _ConnectivityINSTModeList = value; NotifyStaticPropertyChanged(nameof(ConnectivityINSTModeList)); }
        }
        public static string INSTModeSelection
        {
            get { return _INSTModeSelection; }
            set { _INSTModeSelection = value; NotifyStaticPropertyChanged(nameof(INSTModeSelection)); }
        }
        /// <summary>
        /// Static hook other code can invoke to switch the connection type; every constructed
        /// instance adds its own handler to it, and the static delegate keeps that instance
        /// referenced.
        /// </summary>
        public static Action<bool, bool> ChangeLeaslineInternet;
        private bool _inter_INSTLeasedLineCheck;
        /// <summary>
        /// Checking this box unchecks internet, reloads the settings for the leased-line section
        /// and sets InstFlag; unchecking it only notifies, so both boxes can end up unchecked.
        /// </summary>
        public bool Inter_INSTLeasedLineCheck
        {
            get { return _inter_INSTLeasedLineCheck; }
            set
            {
                _inter_INSTLeasedLineCheck = value; NotifyPropertyChanged(nameof(Inter_INSTLeasedLineCheck));
                if (value)
                {
                    // Internet must be cleared before the reload, because FindConnectionModeFlag
                    // reads Inter_INSTInternetCheck to pick the section; reversing these lines
                    // would load the internet section.
                    Inter_INSTInternetCheck = false;
                    onChangeOfConnectivityMode();
                    InstFlag = Constants.ConnectionModeLeaslineFlag;
                }
            }
        }
        private bool _inter_INSTInternetCheck;
        public bool Inter_INSTInternetCheck
        {
            get { return _inter_INSTInternetCheck; }
            set
            {
                _inter_INSTInternetCheck = value; NotifyPropertyChanged(nameof(Inter_INSTInternetCheck));
                if (value)
                {
                    // Setting the other box to false cannot recurse back here, since each setter
                    // only acts when given true.
                    Inter_INSTLeasedLineCheck = false;
                    onChangeOfConnectivityMode();
                    InstFlag = Constants.ConnectionModeInternetFlag;
                }
            }
        }

        #region Relay Commands BM
        private RelayCommand _btnSave_Click;
        private RelayCommand _TxtINSTPort2_TextChanged;
        private RelayCommand _TxtINSTPort1_TextChanged;
        private RelayCommand _TxtINSTPort3_TextChanged;
        private RelayCommand _TxtINSTPort4_TextChanged;
        private RelayCommand _closeWindowOnEscCommand;
        /// <summary>
        /// Taken when the instance is created; it is null if no INSTSettings window is open then,
        /// which the constructor guards with ?. before focusing.
        /// </summary>
        private INSTSettings this_INSTSettings = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault();
        public RelayCommand btnSave_Click => _btnSave_Click ?? (_btnSave_Click = new RelayCommand(btnSave_Click_DoWork));

        private void btnSave_Click_DoWork(object obj)
        {
            SaveChanges();
        }
        public RelayCommand TxtINSTPort2_TextChanged => _TxtINSTPort2_TextChanged ?? (_TxtINSTPort2_TextChanged = new RelayCommand(TxtINSTPort2_TextChanged_DoWork));
        /// <summary>
        /// Normalizes port 2 after each edit: the text is first passed through
        /// Constants.NumberPattern, then anything empty, unparsable or not above zero becomes
        /// ConstInt0. For example, if the replaced text is 8080 it parses to 8080 &gt; 0 and stays;
        /// if it is 0 it fails port &gt; 0 and is reset. No upper bound is applied here; that is
        /// left to Validations.ValidatePort on save.
        /// </summary>
        private void TxtINSTPort2_TextChanged_DoWork(object obj)
        {
            INSTPort2Prod = Regex.Replace(INSTPort2Prod, Constants.NumberPattern, Constants.ConstInt0);
            // A number outside the Int32 range is treated like a non-positive one and becomes
            // ConstInt0.
            if (string.IsNullOrEmpty(INSTPort2Prod))
                INSTPort2Prod = Constants.ConstInt0;
            else if (!(int.TryParse(INSTPort2Prod, out int port) && port > 0))
                INSTPort2Prod = Constants.ConstInt0;
        }
        public RelayCommand TxtINSTPort1_TextChanged => _TxtINSTPort1_TextChanged ?? (_TxtINSTPort1_TextChanged = new RelayCommand(TxtINSTPort1_TextChanged_DoWork));
        /// <summary>
        /// Same normalization as port 2, applied to port 1.
        /// </summary>
        private void TxtINSTPort1_TextChanged_DoWork(object obj)
        {
            INSTPort1Prod = Regex.Replace(INSTPort1Prod, Constants.NumberPattern, Constants.ConstInt0);
            if (string.IsNullOrEmpty(INSTPort1Prod))
                INSTPort1Prod = Constants.ConstInt0;
            else if (!(int.TryParse(INSTPort1Prod, out int port) && port > 0))
                INSTPort1Prod = Constants.ConstInt0;
        }
        public RelayCommand TxtINSTPort3_TextChanged => _TxtINSTPort3_TextChanged ?? (_TxtINSTPort3_TextChanged = new RelayCommand(TxtINSTPort3_TextChanged_DoWork));
        /// <summary>
        /// Same normalization as port 2, applied to port 3.
        /// </summary>
        private void TxtINSTPort3_TextChanged_DoWork(object obj)
        {
            INSTPort3Prod = Regex.Replace(INSTPort3Prod, Constants.NumberPattern, Constants.ConstInt0);
            if (string.IsNullOrEmpty(INSTPort3Prod))
                INSTPort3Prod = Constants.ConstInt0;
            else if (!(int.TryParse(INSTPort3Prod, out int port) && port > 0))
                INSTPort3Prod = Constants.ConstInt0;
        }
        public RelayCommand TxtINSTPort4_TextChanged => _TxtINSTPort4_TextChanged ?? (_TxtINSTPort4_TextChanged = new RelayCommand(TxtINSTPort4_TextChanged_DoWork));
        /// <summary>
        /// Same normalization as port 2, applied to port 4.
        /// </summary>
        private void TxtINSTPort4_TextChanged_DoWork(object obj)
        {
            INSTPort4Prod = Regex.Replace(INSTPort4Prod, Constants.NumberPattern, Constants.ConstInt0);
            if (string.IsNullOrEmpty(INSTPort4Prod))
                INSTPort4Prod = Constants.ConstInt0;
            else if (!(int.TryParse(INSTPort4Prod, out int port) && port > 0))
                INSTPort4Prod = Constants.ConstInt0;
        }
        /// <summary>
        /// Bound to the Escape key path; it only hides the window through func_Close and saves
        /// nothing.
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand => _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(CloseWindowOnEscCommand_DoWork));

        private void CloseWindowOnEscCommand_DoWork(object obj)
        {
            func_Close();
        }
        #endregion Relay Commands BM
        public INSTSettingsVM()
        {
            ConnectivityINSTModeList = new ObservableCollection<string>();
            ConnectivityINSTModeList.Add(ConnectivityModeList.Production.ToString());
            ConnectivityINSTModeList.Add(ConnectivityModeList.Simulation.ToString());
            // The mode always comes from SettingsVM.ModeSelection, not from this window's list.
            INSTModeSelection = SettingsVM.ModeSelection;
            // Sets a default before the saved flag is read; this already triggers a full reload
            // through the setter.
            Inter_INSTLeasedLineCheck = true;
            // Reads the saved connection type; a leased-line flag keeps the default, and any other
            // non-null value switches to internet.
            CheckInstConnection = MainWindowVM.parser.GetSetting(Constants.StatusSectionName, Constants.InstConnectionFlag);
            // Subscribes on every construction, so each instance created adds another handler to
            // the shared delegate.
            ChangeLeaslineInternet += ONChangeLeaslineInternetCHanged;
            if (CheckInstConnection != null)
            {
                if (CheckInstConnection == Constants.ConnectionModeLeaslineFlag)
                {
                    Inter_INSTLeasedLineCheck = true;
                }
                else
                {
                    Inter_INSTInternetCheck = true;
                }
            }
            if (this_INSTSettings?.txtINSTIP1 != null)
            {
                this_INSTSettings.txtINSTIP1.Focus();
            }
            // Reloads once more so the screen matches the final mode and connection type even when
            // neither branch above changed anything.
            onChangeOfConnectivityMode();
        }

        /// <summary>
        /// Leased line wins when both arguments are true; when both are false nothing changes.
        /// </summary>
        public void ONChangeLeaslineInternetCHanged(bool isLeaseline, bool isInternet)
        {
            if (isLeaseline)
            {
                Inter_INSTLeasedLineCheck = true;
            }
            else if (isInternet)
            {
                Inter_INSTInternetCheck = true;
            }
        }

        /// <summary>
        /// Turns a mode name into the INI section that holds its addresses. Empty or ProductionMode
        /// gives ConnectionModeInternetFlag with internet checked, otherwise SimulationModeFlag;
        /// SimulationMode gives SimulationInternetModeFlag or SimulationLeaslineModeFlag; any other
        /// string is returned unchanged and used as the section name.
        /// </summary>
        public string FindConnectionModeFlag(string Mode)
        {
            if (Mode == string.Empty || Mode == ColorViewBack.ProductionMode)
            {
                Mode = Inter_INSTInternetCheck ? Constants.ConnectionModeInternetFlag : Constants.SimulationModeFlag;
            }
            else if (Mode == ColorViewBack.SimulationMode)
            {
                Mode = Inter_INSTInternetCheck ? Constants.SimulationInternetModeFlag : Constants.SimulationLeaslineModeFlag;
            }
            return Mode;
        }

        /// <summary>
        /// All four IPs are validated before anything is written, stopping at the first invalid one
        /// with an error box. After that, writes go out one at a time, each followed by
        /// SaveSettings, so a port failure leaves the mode and every IP and port written before it
        /// already saved.
        /// </summary>
        public void SaveChanges()
        {
            try
            {
                // Read from the text box rather than the bound property; if no INSTSettings window
                // is open, FirstOrDefault returns null, the dereference throws, and the catch
                // below logs it.
                INSTIP1Prod = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.Text;
                if (!Validations.ValidateIp(INSTIP1Prod))
                {
                    IPAddressErrorMsg(INSTIP1Prod);
                    return;
                }
                INSTIP2Prod = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.Text;
                if (!Validations.ValidateIp(INSTIP2Prod))
                {
                    IPAddressErrorMsg(INSTIP2Prod);
                    return;
                }
                INSTIP3Prod = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.Text;
                if (!Validations.ValidateIp(INSTIP3Prod))
                {
                    IPAddressErrorMsg(INSTIP3Prod);
                    return;
                }
                INSTIP4Prod = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.Text;
                if (!Validations.ValidateIp(INSTIP4Prod))
                {
                    IPAddressErrorMsg(INSTIP4Prod);
                    return;
                }

                // The saved mode is re-read from SettingsVM.ModeSelection and written to the TWS
                // INI file before any port is checked.
                INSTModeSelection = SettingsVM.ModeSelection;
                MainWindowVM.parser.AddSetting(Constants.ModeSectionName, Constants.ModeName, INSTModeSelection);
                MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                // The section depends on the internet checkbox at save time, so switching the
                // connection type changes where these values are written.
                var flagtype = FindConnectionModeFlag(INSTModeSelection);
                // Each IP is written before its paired port is validated, so IP1 is already on
                // disk if port 1 fails.
                MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstIP1Setting, INSTIP1Prod);
                MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                if (Validations.ValidatePort(INSTPort1Prod))
                {
                    MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstPort1Setting, INSTPort1Prod);
                    MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                }
                else
                {
                    PortErrorMsg(INSTPort1Prod);
                    return;
                }
                MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstIP2Setting, INSTIP2Prod);
                MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                if (Validations.ValidatePort(INSTPort2Prod))
                {
                    MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstPort2Setting, INSTPort2Prod);
                    MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                }
                else
                {
                    PortErrorMsg(INSTPort2Prod);
                    return;
                }
                MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstIP3Setting, INSTIP3Prod);
                MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                if (Validations.ValidatePort(INSTPort3Prod))
                {
                    MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstPort3Setting, INSTPort3Prod);
                    MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                }
                else
                {
                    PortErrorMsg(INSTPort2Prod);
                    return;
                }
                MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstIP4Setting, INSTIP4Prod);
                MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                if (Validations.ValidatePort(INSTPort4Prod))
                {
                    MainWindowVM.ParserBoltIni.AddSetting(flagtype, Constants.InstPort4Setting, INSTPort4Prod);
                    MainWindowVM.ParserBoltIni.SaveSettings(MainWindowVM.BoltINIPath.ToString());
                }
                else
                {
                    PortErrorMsg(INSTPort2Prod);
                    return;
                }
                // Reached only when every IP and port passed; the connection type and the success
                // message come last.
                MainWindowVM.parser.AddSetting(Constants.StatusSectionName, Constants.InstConnectionFlag, InstFlag);
                MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                MessageBox.Show(Constants.SaveChangesMsg, Constants.SettingSaved, MessageBoxButton.OK);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)EventLogLevels.Critical, Constants.ConstInt0);
            }
        }

        /// <summary>
        /// Reloads the whole screen for the current mode and connection type: ClearPort empties the
        /// ports and IP1, Update_INSTParameter refills them from the chosen section, and LoadScreen
        /// copies the IPs into the text boxes. If the window is not open, ClearPort throws after
        /// resetting the properties, the remaining steps are skipped and the error is logged.
        /// </summary>
        public void onChangeOfConnectivityMode()
        {
            try
            {
                INSTModeSelection = SettingsVM.ModeSelection;
                var flagtype = FindConnectionModeFlag(INSTModeSelection);
                ClearPort();
                Update_INSTParameter(flagtype);
                LoadScreen();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)EventLogLevels.Critical, Constants.ConstInt0);
            }

        }
        /// <summary>
        /// Copies only the five IP values into the text boxes; the port values are not written to
        /// the view here.
        /// </summary>
        public void LoadScreen()
        {
            try
            {
                Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.Text = INSTIP1Prod;
                Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.Text = INSTIP2Prod;
                Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.Text = INSTIP3Prod;
                Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.Text = INSTIP4Prod;
                Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTBCastIP1.Text = INSTBCastIP1Prod;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)EventLogLevels.Critical, Constants.ConstInt0);
            }
        }
        /// <summary>
        /// Empties the five port properties, then sixteen port text boxes reached through the four
        /// IP controls, and finally IP1.
        /// </summary>
        public void ClearPort()
        {
            INSTPort1Prod = string.Empty;
            INSTPort2Prod = string.Empty;
            INSTPort3Prod = string.Empty;
            INSTPort4Prod = string.Empty;
            INSTPort1BCastProd = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.txtINSTPort1.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.txtINSTPort2.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.txtINSTPort3.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP1.txtINSTPort4.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.txtINSTPort1.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.txtINSTPort2.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.txtINSTPort3.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP2.txtINSTPort4.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.txtINSTPort1.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.txtINSTPort2.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.txtINSTPort3.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP3.txtINSTPort4.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.txtINSTPort1.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.txtINSTPort2.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.txtINSTPort3.Text = string.Empty;
            Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault().txtINSTIP4.txtINSTPort4.Text = string.Empty;
            INSTIP1Prod = string.Empty;
        }
        /// <summary>
        /// Builds a new parser on MainWindowVM.BoltINIPath for each reload and reads the ten values
        /// of section Flag into the properties, including the broadcast IP and port that
        /// SaveChanges does not write.
        /// </summary>
        private void Update_INSTParameter(string Flag)
        {
            IniParser boltparser = new IniParser(MainWindowVM.BoltINIPath.ToString());
            INSTIP1Prod = boltparser.GetSetting(Flag, Constants.InstIP1Setting);
            INSTPort1Prod = boltparser.GetSetting(Flag, Constants.InstPort1Setting);
            INSTIP2Prod = boltparser.GetSetting(Flag, Constants.InstIP2Setting);
            INSTPort2Prod = boltparser.GetSetting(Flag, Constants.InstPort2Setting);
            INSTIP3Prod = boltparser.GetSetting(Flag, Constants.InstIP3Setting);
            INSTPort3Prod = boltparser.GetSetting(Flag, Constants.InstPort3Setting);
            INSTIP4Prod = boltparser.GetSetting(Flag, Constants.InstIP4Setting);
            INSTPort4Prod = boltparser.GetSetting(Flag, Constants.InstPort4Setting);
            INSTBCastIP1Prod = boltparser.GetSetting(Flag, Constants.InstBCastIP1Setting);
            INSTPort1BCastProd = boltparser.GetSetting(Flag, Constants.InstBCastPort1Setting);
        }

        /// <summary>
        /// Shows the fixed Constants.ErrorMessageIP text; the argument does not appear in the box.
        /// </summary>
        private static void IPAddressErrorMsg(string message)
        {
            MessageBox.Show(Constants.ErrorMessageIP, Constants.ErrorMessageTitle, MessageBoxButton.OK, MessageBoxImage.Error);
        }

        /// <summary>
        /// Shows the fixed Constants.ErrorMessagePort text; the argument does not appear in the
        /// box.
        /// </summary>
        private static void PortErrorMsg(string message)
        {
            MessageBox.Show(Constants.ErrorMessagePort, Constants.ErrorMessageTitle, MessageBoxButton.OK, MessageBoxImage.Error);
        }

        /// <summary>
        /// Stores the window's location, re-enables and activates its owner if it has one, removes
        /// it from the window dictionary by name and hides it rather than closing it, then returns
        /// focus to the main window.
        /// </summary>
        private void func_Close()
        {
            var this_ISettingsWindow = Application.Current.Windows.OfType<INSTSettings>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(this_ISettingsWindow);
            if (this_ISettingsWindow.Owner != null)
            {
                this_ISettingsWindow.Owner.IsEnabled = true;
                this_ISettingsWindow.Owner.Focus();
                this_ISettingsWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this_ISettingsWindow?.Name);
            this_ISettingsWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
