/*
 * Static start-up helpers for the main window view model. They work from the shared login state in
 * UtilityLoginDetails, the settings read through parser and parserOS, and the settlement master
 * data in MasterSharedMemory. CheckRegulatoryFileDate looks for today among the equity dates of
 * the settlement master list and falls back to the previous list when needed. It then checks the
 * result against the dates in objMasterDatesDict and asks the user through Yes/No dialogs whether
 * to go on or exit. AssignTitle rewrites VersionNo, stores the connection-mode and line-type
 * settings, and builds TitleTWSMainWindow from them plus the terminal type, login state, role and
 * settlement number. AssignRole picks Admin or Trader from the member id and sets the
 * role-dependent settings and dialog flags.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Security;
using static CommonFrontEnd.Common.Enumerations;
using System.Windows.Input;
using System.ComponentModel;
using Application = System.Windows.Application;
using MessageBox = System.Windows.Forms.MessageBox;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {

        #region CheckRegulatoryFileDate
        /// <summary>
        /// This method checks whether user can login into the application after checking the login date for 
        /// Government regulatory changes. It compares today's date with the equity dates available in the settmaster file.
        /// The login date before today's date is found from the settmaster file (or the previous settmaster file)
        /// and is stored in a public static variable g_PrevEqtyLoginDate_ca. On a mismatch the user may exit the application.
        /// </summary>
        public static void CheckRegulatoryFileDate()
        {
            string TodayDate = string.Empty;
            bool DateFound = false;
            bool DateFoundOnRedirecting=false;
            int index=0;
            int iLoginIndex=0;
            // Maps each equity date text, in the same dd-MM-yyyy form as TodayDate, to a yyyyMMdd
            // sort key. The key stays empty when the text does not split into exactly three
            // dash-separated parts.
            Dictionary<string, string> dictLoginDatesEqty = new Dictionary<string, string>();
            TodayDate = UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy");
            // Only entries whose Field2 is "E" are taken, and their date is read from Field3.
            foreach (var item in SharedMemories.MasterSharedMemory.listSetlMas.Where(x => x.Field2 == "E"))
            {
                string[] strArr = null;
                string strDateTime = string.Empty;
                // Reverses the dd, MM and yyyy parts into yyyyMMdd, so that ordinal string order
                // matches calendar order.
                strArr = item.Field3.Split('-');
                if (strArr.Length == 3)
                    strDateTime = strArr[2] + strArr[1] + strArr[0];
                // A repeated date is kept once, with the first entry winning.
                if (!dictLoginDatesEqty.ContainsKey(item.Field3))
                    dictLoginDatesEqty.Add(item.Field3, strDateTime);
            }
            // Rebuilds the dictionary ordered by the yyyyMMdd key. The index search below treats
            // this enumeration order as ascending calendar order, so the position just before
            // today is the previous date. Entries with an empty key sort first.
            dictLoginDatesEqty = dictLoginDatesEqty.OrderBy(c => c.Value).ToDictionary(c => c.Key, c => c.Value);
            // Keys are unique, so at most one entry matches and iLoginIndex becomes its zero-based
            // position. If none match, DateFound stays false and iLoginIndex stays 0.
            foreach (var item in dictLoginDatesEqty)
            {
                if (item.Key == TodayDate)
                {
                    DateFound = true;
                    iLoginIndex=index;
                }
                index++;
            }
            if (SharedMemories.MasterSharedMemory.objMasterDatesDict != null)
            {
                // The master date stored under EQSGTLMASTER is compared with today, and only a
                // result of 0 lets DP_file run.
                string MasterDateDct = SharedMemories.MasterSharedMemory.objMasterDatesDict["EQSGTLMASTER"].MasterDate;
                int comparedatesurnabir = CommonFunctions.CompareDateSettmaster(MasterDateDct, TodayDate);
                // Turns today from dd-MM-yyyy into ddMMyy for the message text. It drops the first
                // two digits of the year part and joins the three parts without dashes.
                string[] dates = TodayDate.Split(new[] { '-' }, 3);
                dates[2] = dates[2].Substring(2);
                string todaydatestring = string.Join("", dates.Take(3));
                if (comparedatesurnabir == 0)
                {
                    MasterSharedMemory.DP_file();
                }
                else
                {
                    // The dialog result is not read, so after OK the method goes on with the
                    // checks below.
                    DialogResult result1 = MessageBox.Show("Settmaster File Date(" + todaydatestring + ") Mismatch" + System.Environment.NewLine + "Kindly Rerun Settmaster and Trlogin Process..", "Conflicting Message", MessageBoxButtons.OK);
                }
            }
            // When today's date is not in the list, No calls ExitApplication. Yes returns and
            // skips every later check, leaving g_PrevEqtyLoginDate_ca unchanged.
            if (!DateFound)
            {
                DialogResult result1 = MessageBox.Show("Kindly Run Settmaster and Trlogin Process ", "Process Should be Intiated..", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                // This flag is read only in the branch further down that handles a missing or
                // empty previous list, where it suppresses the second error dialog.
                DateFoundOnRedirecting = true;
                if (result1 == DialogResult.No)
                    ExitApplication();
                else
                    return;
            }
            // When today is at position 0 this list has no earlier date, so the previous date is
            // left empty and looked up in the previous settlement master list below.
            if (iLoginIndex > 0)
                g_PrevEqtyLoginDate_ca = dictLoginDatesEqty.Keys.ElementAt(iLoginIndex - 1).ToString();
            else
                g_PrevEqtyLoginDate_ca = string.Empty;
            if (g_PrevEqtyLoginDate_ca == string.Empty)
            {
                // Previous-list entries are merged into the same dictionary. Here the date comes
                // from Field2 and no "E" filter is applied.
                if (SharedMemories.MasterSharedMemory.listPrevSetlMas != null && SharedMemories.MasterSharedMemory.listPrevSetlMas.Count > 0)
                {
                    foreach (var item in SharedMemories.MasterSharedMemory.listPrevSetlMas)
                    {
                        string[] strArr = null;
                        string strDateTime = string.Empty;
                        strArr = item.Field2.Split('-');
                        if (strArr.Length == 3)
                            strDateTime = strArr[2] + strArr[1] + strArr[0];
                        if (!dictLoginDatesEqty.ContainsKey(item.Field2))
                            dictLoginDatesEqty.Add(item.Field2, strDateTime);
                    }
                    dictLoginDatesEqty = dictLoginDatesEqty.OrderBy(c => c.Value).ToDictionary(c => c.Key, c => c.Value);
                    iLoginIndex = 0;
                    // index starts at -1 so that "today not found" can be told apart from "today
                    // at position 0". iLoginIndex is reused as the running position.
                    index = -1;
                    DateFound = false;
                    foreach (var item in dictLoginDatesEqty)
                    {
                        if (item.Key == TodayDate)
                        {
                            DateFound = true;
                            index = iLoginIndex;
                        }
                        iLoginIndex++;
                    }
                    // Worked case: sorted keys [A, today, B] give index 1 and previous date A.
                    // With [today, A, B] the index is 0 and the last key, B, is taken, which is
                    // the latest date in the merged set. With index -1 the date stays empty.
                    if (index > 0)
                        g_PrevEqtyLoginDate_ca = dictLoginDatesEqty.Keys.ElementAt(index - 1).ToString();
                    else if (index == 0)
                        g_PrevEqtyLoginDate_ca = dictLoginDatesEqty.Keys.ElementAt(dictLoginDatesEqty.Count - 1).ToString();
                    else
                        g_PrevEqtyLoginDate_ca = string.Empty;
                    // Each of these two checks ends the method. No calls ExitApplication, and Yes
                    // returns without running the cut-off checks below.
                    if (!DateFound)
                    {
                        DialogResult result1 = MessageBox.Show("Kindly Run Settmaster and Trlogin Process ", "Process Should be Intiated..", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                        if (result1 == DialogResult.No)
                            ExitApplication();
                        else
                            return;
                    }
                    if (g_PrevEqtyLoginDate_ca == string.Empty)
                    {
                        DialogResult result1 = MessageBox.Show("Error in Retrieving Previous EQUITY DATE..", "Mismatch of Regulatory Dates", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                        if (result1 == DialogResult.No)
                            ExitApplication();
                        else
                            return;
                    }
                }
                else
                {
					// With no previous list, the error dialog appears unless the earlier
					// today-not-found branch already set DateFoundOnRedirecting.
					if (!DateFoundOnRedirecting)
					{
						DialogResult result1 = MessageBox.Show("Error in Retrieving Previous EQUITY DATE..", "Mismatch of Regulatory Dates", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
						if (result1 == DialogResult.No)
							ExitApplication();
						else
							return;
					}
				}
            }
            // Without the master date table the cut-off checks cannot run, so the method returns
            // here with g_PrevEqtyLoginDate_ca already set.
            if (SharedMemories.MasterSharedMemory.objMasterDatesDict == null)
                return;
            // The LOGINCUTOFFEQT and EQTLOGOUTTIME master dates are both compared with the
            // previous login date. The CompareDateSettmaster results -1, 3 and 6 are the ones
            // treated as a mismatch.
            int LoginCheck = CommonFunctions.CompareDateSettmaster(SharedMemories.MasterSharedMemory.objMasterDatesDict["LOGINCUTOFFEQT"].MasterDate, g_PrevEqtyLoginDate_ca);
            int logoutcheck = CommonFunctions.CompareDateSettmaster(SharedMemories.MasterSharedMemory.objMasterDatesDict["EQTLOGOUTTIME"].MasterDate, g_PrevEqtyLoginDate_ca);
            // The double-mismatch case is tested first so it shows one combined message, and each
            // single mismatch has its own prompt after it. In every branch No calls
            // ExitApplication and Yes returns. If neither result is -1, 3 or 6, the method ends
            // with no dialog.
            if ((LoginCheck == -1 || LoginCheck == 3 || LoginCheck == 6) && (logoutcheck == -1 || logoutcheck == 3 || logoutcheck == 6))
            {
                DialogResult result1 = MessageBox.Show("Settmaster File contains Dates Greater Than Login date. First Redirect from CM and Rerun Settmaster Once..", "Mismatch of Regulatory Dates", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                if (result1 == DialogResult.No)
                    ExitApplication();
                else
                    return;
            }
            else if ((LoginCheck == -1 || LoginCheck == 3 || LoginCheck == 6))
            {
                DialogResult result1 = MessageBox.Show("Redirect CM? ", "Mismatch of Regulatory Dates", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                if (result1 == DialogResult.No)
                    ExitApplication();
                else
                    return;
            }
            else if ((logoutcheck == -1 || logoutcheck == 3 || logoutcheck == 6))
            {
                DialogResult result1 = MessageBox.Show("Rerun Settmaster to Get Proper Settmaster File.. ", "Mismatch of Regulatory Dates", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
                if (result1 == DialogResult.No)
                    ExitApplication();
                else
                    return;
            }



        }

        #endregion

        #region AssignTitle
        /// <summary>
        /// This method displays the title of the application along with version and user context.
        /// </summary>
        public static void AssignTitle()
        {
            // Convert.ToDecimal of a null string gives 0, so a missing version shows as V0.00.
            // Worked case: "V1234" is trimmed to "1234", divided by 100 to 12.34, and formatted
            // with two decimals as "V12.34".
            string Version = UtilityLoginDetails.GETInstance.VersionNo;
            Version = string.Format("V{0:N2}", (Convert.ToDecimal(Version?.TrimStart('V')) / 100));
            // The prefix opens "Ver(" and every title below closes it with " )" after the version.
            string MWVesrion = AppName + " - Ver(";
            // This writes the formatted version back without its dot. For example, "V12.34"
            // becomes "V1234". On a later call the leading "V" is removed before the
            // conversion above.
            UtilityLoginDetails.GETInstance.VersionNo = (Version.Split('.'))[0] + (Version.Split('.'))[1];
            // A missing SETTING_MODE falls back to "TREND". This connection mode appears in every
            // title layout.
            UtilityLoginDetails.settingConnectionMode = parser.GetSetting("FrontEndConnection", "SETTING_MODE");
            if (UtilityLoginDetails.settingConnectionMode == null)
            {
                UtilityLoginDetails.settingConnectionMode = "TREND";
            }
            UtilityLoginDetails.LeasedLineORInternet = parser.GetSetting("LeasedLineORInternet", "LeasedLineORInternet");
            // A value of "I", or no value, gives "INTERNET", and "L" gives "LeasedLine". Any other
            // value leaves LeasedLineORInternetString as it was.
            if (UtilityLoginDetails.LeasedLineORInternet == "I" || UtilityLoginDetails.LeasedLineORInternet == null)
                UtilityLoginDetails.LeasedLineORInternetString = "INTERNET";
            else if (UtilityLoginDetails.LeasedLineORInternet == "L")
                UtilityLoginDetails.LeasedLineORInternetString = "LeasedLine";
            // Terminal types are tested in this order, so an institution terminal gets this layout
            // even if IsBowTerminal is also true.
            if (UtilityLoginDetails.GETInstance.IsInstTerminal)
            {
                if (UtilityLoginDetails.GETInstance.IsLoggedIN)
                {
                    // When a settlement number exists, only the text before its first '/' is
                    // shown, in its own parentheses.
                    if (UtilityLoginDetails.GETInstance.SettlementNo != null)
                    {
                        // The INSTITUTION role name is left out of the title. Any other role is
                        // shown between colons, ahead of the institution/dealer/date group.
                        if (UtilityLoginDetails.GETInstance.NewRole == "INSTITUTION")
                        {
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ") (" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                        }
                        else
                        {
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " : " + UtilityLoginDetails.GETInstance.NewRole + ":(" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ") (" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString; ;
                        }
                    }
                    else
                    {
                        if (UtilityLoginDetails.GETInstance.NewRole == "INSTITUTION")
                        {
                            // Without a settlement number, an INSTITUTION title is set only for
                            // DealerId 0 or 200. For other dealer ids TitleTWSMainWindow keeps its
                            // previous value.
                            if (UtilityLoginDetails.GETInstance.DealerId == 0)
                            {
                                TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                            }
                            else if (UtilityLoginDetails.GETInstance.DealerId == 200)
                                TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                        }
                        else
                        {
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " : " + UtilityLoginDetails.GETInstance.NewRole + ":(" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString; ;
                        }

                    }
                }
                else
                {
                    // A logged-out institution terminal shows only the version, NOT LOGGEDIN and
                    // the connection details.
                    TitleTWSMainWindow = MWVesrion + Version + " )" + " : NOT LOGGEDIN" + "-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                }
            }


            else if (UtilityLoginDetails.GETInstance.IsBowTerminal)
            {
                if (!UtilityLoginDetails.GETInstance.IsLoggedIN)
                {
                    TitleTWSMainWindow = MWVesrion + Version + " )" + " : NOT LOGGEDIN" + "-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                }
                else
                {
                    // For a BOW login, the upper-cased BOWUserID from the login screen view model
                    // follows the trader id after a colon.
                    if (UtilityLoginDetails.GETInstance.IsBOWLoggedIN)
                    {
                        // This layout shows the settlement prefix twice, in two separate groups.
                        if (UtilityLoginDetails.GETInstance.SettlementNo != null)
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + ":" + LoginScreenVM.GETInstanceLogin.BOWUserID.ToUpper() + ")-(" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ") (" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                        else if (new List<int> { 0, 200 }.Any(x => x == UtilityLoginDetails.GETInstance.DealerId))
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                        else
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + ":" + LoginScreenVM.GETInstanceLogin.BOWUserID.ToUpper() + ")-(" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                    }
                    else
                    {
                        // When logged in but not through BOW, the title shows member id, trader
                        // id, date and the settlement prefix if one is set.
                        if (UtilityLoginDetails.GETInstance.SettlementNo != null)
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ") (" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                        else
                            TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                    }
                }
            }
            else
            {
                // Terminals of neither type use the member/trader layout, adding the settlement
                // prefix only when SettlementNo is set.
                if (UtilityLoginDetails.GETInstance.IsLoggedIN)
                {
                    if (UtilityLoginDetails.GETInstance.SettlementNo != null)
                        TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ") (" + UtilityLoginDetails.GETInstance.SettlementNo.Split('/')[0] + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                    else
                        TitleTWSMainWindow = MWVesrion + Version + " )" + " - (" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "/" + UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("dd-MM-yyyy") + ")-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                }
                else
                {
                    TitleTWSMainWindow = MWVesrion + Version + " )" + " : NOT LOGGEDIN" + "-(" + UtilityLoginDetails.settingConnectionMode + "-" + UtilityLoginDetails.LeasedLineORInternetString;
                }
            }
        }

        #endregion

        #region AssignRole
        /// <summary>
        /// Sets the role and the role-dependent flags. Each setting is fetched twice, once to test
        /// for null and once for its value, and falls back to a fixed default when absent.
        /// </summary>
        protected internal static void AssignRole()
        {
            // Hideshowselection is set for every member and defaults to "L" when
            // UserRoles/IsBowAllowed is absent.
            UtilityLoginDetails.GETInstance.Hideshowselection = parser.GetSetting("UserRoles", "IsBowAllowed") == null ? "L" : parser.GetSetting("UserRoles", "IsBowAllowed");
            // Member ids 0 and 200 make the user an Admin, and every other member id makes a
            // Trader.
            if (new List<int> { 0, 200 }.Any(x => x == UtilityLoginDetails.GETInstance.MemberId))
            {
                UtilityLoginDetails.GETInstance.Role = Enumerations.Role.Admin.ToString();
                // IsBowAllowed is forced false for admins. The trader branch does not touch it.
                UtilityLoginDetails.GETInstance.IsBowAllowed = false;
                // The three Ad2Tr upload settings are read only for admins, with defaults "I", "N"
                // and "N".
                UtilityLoginDetails.GETInstance.IsAD2TRFormat = parser.GetSetting("OEUploadDwonload", "Ad2TrFormat") == null ? "I" : parser.GetSetting("OEUploadDwonload", "Ad2TrFormat");
                UtilityLoginDetails.GETInstance.UpdateTimeinAd2TRflag = parser.GetSetting("OEUploadDwonload", "UpdateMWTimeInAd2Tr") == null ? "N" : parser.GetSetting("OEUploadDwonload", "UpdateMWTimeInAd2Tr");
                UtilityLoginDetails.GETInstance.UpdateAuctionTradeinAd2TRflag = parser.GetSetting("OEUploadDwonload", "UpdateAuctionTrade") == null ? "N" : parser.GetSetting("OEUploadDwonload", "UpdateAuctionTrade");
            }
            else
            {

                UtilityLoginDetails.GETInstance.Role = Enumerations.Role.Trader.ToString();

                // Traders read this flag from parserOS rather than parser. Only "Y", in any letter
                // case, turns CPcodeopenDialog on, and a missing value counts as "N".
                string section_bowCPCodeFlag = parserOS.GetSetting("ResetCPCodeOption", "shouldResetCPs") == null ? "N" : parserOS.GetSetting("ResetCPCodeOption", "shouldResetCPs");
                if (section_bowCPCodeFlag.ToUpper() == "Y")
                {
                    CommonFunctions.CPcodeopenDialog = true;
                }
                else
                {
                    CommonFunctions.CPcodeopenDialog = false;
                }
            }
            // The notice flag is read for both roles. Only "Y", in any letter case, sets
            // NoticeopenDialog, and a missing value counts as "N".
            string section_NoticeCPCodeFlag = parser.GetSetting("NoticeCPCodeOption", "isCPCodePresent") == null ? "N" : parser.GetSetting("NoticeCPCodeOption", "isCPCodePresent");
            if (section_NoticeCPCodeFlag.ToUpper() == "Y")
            {
                CommonFunctions.NoticeopenDialog = true;
            }
            else
            {
                CommonFunctions.NoticeopenDialog = false;
            }
        }
        #endregion

        public static void Login_Window_Closing_Event(object sender, CancelEventArgs obj)
        {

        }

    }
}
