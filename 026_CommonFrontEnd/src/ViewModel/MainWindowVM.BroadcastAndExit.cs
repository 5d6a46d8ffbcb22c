/*
 * Runs the market-broadcast side of the main window view model: it builds and starts broadcast
 * listeners from INI and connection settings, formats the SENSEX and BANKEX index and close
 * figures for the main window, and steps a 20-second window cycle on SENSEX ticks. StartBroadCast
 * must run before ticks can arrive, because it creates the listeners and subscribes
 * IndicesBroadCast, which calls DisplayBlackWindow for each tick. Other members open or reuse the
 * indices, messaging and login windows, send the trade request for the current role, restart or
 * replace the launcher executable, and decode a saved binary log file. State is shared through
 * static and instance fields declared in other parts of the class, such as the listeners, mwindow
 * and the band flags.
 */
using IdicesDetailsMain = CommonFrontEnd.Model.IdicesDetailsMain;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using Message = System.Windows.Forms.Message;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Admin;
using CommonFrontEnd.View.ZALVITROBulletin;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.PersonalDownload;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.Model.Session;
using System.Globalization;
using System.Windows.Threading;

namespace CommonFrontEnd.ViewModel;

/// <summary>
/// InterWindow Communication
/// </summary>
public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
{
    // UI Event Handlers
    #region

    /// <summary>
    /// Dispalys the Black Window in All Indices Screen
    /// </summary>
    /// <param name="obj"></param>
    private void IndicesBroadCast(IdicesDetailsMain obj)
    {
        // Ticks are ignored unless at least one of the three logon entries reports a login or an
        // institutional login is active, so nothing is displayed before login.
        if (objLogOnStatus[0].isLoggedIn || objLogOnStatus[1].isLoggedIn || objLogOnStatus[2].isLoggedIn || RoleInformationDetails.GETInstance.IsINSTLoggedIN)
        {
            // The display update runs for every index that passes the login check, before the band
            // logic below, which applies only to index code 1.
            DisplayBlackWindow(obj);
            if (obj.IndexCode == 1)
            {
                if (mwindow != null)
                {
                    // The cycle is armed by the first tick whose second falls in 0–19 and stays
                    // armed afterwards, so the first band always starts at the top of a minute. A
                    // tick at second 30 before arming does nothing here.
                    if (obj.Second >= 0 && obj.Second <= 19 && !blackWindowCycleArmed)
                    {
                        blackWindowCycleArmed = true;
                    }

                    // The flags firstBandDue, secondBandDue and thirdBandDue step the window through the 0–19, 20–39 and 40–59
                    // second bands. Each branch clears the current band's flag and sets the next
                    // one, so a band handles only its first tick. When a previous window exists,
                    // it is closed before a new one opens.
                    if (obj.IndexCode == 1 && blackWindowCycleArmed)
                    {
                        // Reset on every armed tick and set to true only when one of the branches
                        // below fires. Readers of this flag learn whether the current tick started
                        // a band.
                        blackWindowBandOpened = false;
                        // firstBandDue starts a 0–19 band without closing anything. blackWindowTick and DummyVal keep the
                        // tick that opened the window so the later close can use the same object
                        // and value.
                        if (firstBandDue && (obj.Second >= 0 && obj.Second <= 19))
                        {
                            // Normal start. With firstBandDue set, a tick at second 5 opens the
                            // window and hands over to secondBandDue. A further tick at second 12
                            // matches no branch, because secondBandDue only reacts to seconds
                            // 20–59.
                            firstBandDue = false;
                            secondBandDue = true;
                            thirdBandDue = false;
                            blackWindowBandOpened = true;
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;
                        }
                        else if (firstBandDue && (obj.Second >= 20 && obj.Second <= 39))
                        {
                            // firstBandDue is still set at second 20–39, so the 0–19 band received
                            // no tick. The window saved from the last opening is closed with its
                            // saved tick and value, and a new one opens. The cycle then moves
                            // straight to the 40–59 band.
                            firstBandDue = false;
                            secondBandDue = false;
                            thirdBandDue = true;
                            blackWindowBandOpened = true;

                            //This call will close the opened black window at the end of 20 Seconds.
                            callformblackwindow(blackWindowTick, true, DummyVal, false);

                            //This call will open the black window for next 20 Seconds.
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;
                        }
                        else if (secondBandDue && (obj.Second >= 20 && obj.Second <= 39))
                        {
                            // The expected second band. Unlike the branches for a skipped band,
                            // nothing is closed here, and the new tick and value replace the saved
                            // ones.
                            firstBandDue = false;
                            secondBandDue = false;
                            thirdBandDue = true;
                            blackWindowBandOpened = true;
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;

                        }
                        else if (secondBandDue && (obj.Second >= 40 && obj.Second <= 59))
                        {
                            // secondBandDue is still set at second 40–59, so the 20–39 band was
                            // missed. The saved window is closed and a new one opened, and
                            // firstBandDue is set again for the next minute.
                            firstBandDue = true;
                            secondBandDue = false;
                            thirdBandDue = false;
                            blackWindowBandOpened = true;

                            //This call will close the opened black window at the end of 40 Seconds.
                            callformblackwindow(blackWindowTick, true, DummyVal, false);
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            //This call will open the black window for next 20 Seconds.
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;
                        }
                        else if (thirdBandDue && (obj.Second >= 40 && obj.Second <= 59))
                        {
                            // The expected third band. It opens without closing and sets
                            // firstBandDue, so the next 0–19 tick starts a new minute.
                            firstBandDue = true;
                            secondBandDue = false;
                            thirdBandDue = false;
                            blackWindowBandOpened = true;
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;
                        }
                        else if (thirdBandDue && (obj.Second >= 0 && obj.Second <= 19))
                        {
                            // thirdBandDue is still set when seconds wrap to 0–19, so the 40–59
                            // band was missed. The saved window is closed, a new one opened, and
                            // the cycle continues with the second band.
                            firstBandDue = false;
                            secondBandDue = true;
                            thirdBandDue = false;
                            blackWindowBandOpened = true;

                            //This call will close the opened black window at the end of 20 Seconds.
                            callformblackwindow(blackWindowTick, true, DummyVal, false);
                            callformblackwindow(obj, false, obj.IndexValue, false);
                            //This call will open the black window for next 20 Seconds.
                            blackWindowTick = obj;
                            DummyVal = obj.IndexValue;
                        }
                    }
                }
            }
        }
    }

    private static void callformblackwindow(IdicesDetailsMain obj, bool isClose, int indexValue, bool isShow)
    {
    }

    /// <summary>
    /// Displays the Black Window in All Indices Screen
    /// </summary>
    /// <param name="obj"></param>
    public void DisplayBlackWindow(IdicesDetailsMain obj)
    {

        // Index code 1 is handled as SENSEX. All SENSEX figures are read from the close-price
        // dictionary entry for the SENSEX token, not from the tick, except the previous close when
        // IndicatorPrevClose is 0.
        if (obj.IndexCode == 1)
        {
            // Raw values carry two implied decimals. For example, a stored 6543210 becomes
            // 65432.10.
            sensexValue = (Convert.ToDouble(IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndexValue) / Math.Pow(10, 2));
            // An indicative close is shown only when the indicator is 1. Otherwise it is forced to
            // 0, and the zero then selects the null-value texts and the transparent colour further
            // down.
            if (IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndicatorPrevClose == 1)
            {
                sensexIndicativeClose = (Convert.ToDouble(IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndicativeClose) / Math.Pow(10, 2));
            }
            else
            {
                sensexIndicativeClose = 0;
            }


            // An indicator of 0 takes the previous close from the tick. Any other value, including
            // 1, looks it up with FindClosePriceFromINI. A previous close of 0 forces the change
            // to 0, so the value is never shown as a change from nothing.
            if (IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndicatorPrevClose == 0)
            {
                sensexPreviousClose = Convert.ToDouble(obj.PreviousIndexClose / Math.Pow(10, 2));
                if (sensexPreviousClose != 0)
                {
                    sensexChange = sensexValue - sensexPreviousClose;
                }
                else
                    sensexChange = 0;
            }
            else
            {
                sensexPreviousClose = FindClosePriceFromINI(IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndexCode);
                if (sensexPreviousClose != 0)
                    sensexChange = sensexValue - sensexPreviousClose;
                else
                    sensexChange = 0;
            }
            // The close change is the indicative close minus the previous close. It is computed
            // only with indicator 1 and both values non-zero, for example 65500.00 − 65400.00 =
            // 100.00. Otherwise it is 0.
            if (IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.SensexTokenNo].IndicatorPrevClose == 1)
            {

                if (sensexPreviousClose != 0 && sensexIndicativeClose != 0)
                {
                    sensexCloseChange = sensexIndicativeClose - sensexPreviousClose;
                }
                else
                    sensexCloseChange = 0;
            }
            else
            {
                sensexCloseChange = 0;
            }

            // These text properties are set on this thread. Only the foreground brushes below are
            // pushed through the synchronization context.
            FixedSensexTxtBlock = string.Format(UIInterations.FixedSensex);
            CurrentValueTxtBlock = string.Format(UIInterations.GetCommonText, sensexValue);
            if (sensexIndicativeClose != 0)
                CurrentSensexCloseTxtBlock = string.Format(UIInterations.GetCommonText, sensexIndicativeClose);
            else
            {
                // With no indicative close, both the close text and its change text show the null
                // value, and the change branch below is skipped.
                CurrentSensexCloseTxtBlock = UIInterations.GetNullValue;
                ChangeInValueTxtBlock1 = UIInterations.GetNullValue;
            }

            // The sign only picks the colour: zero or more is white, negative is red. The value is
            // then negated, so the text always shows the magnitude. For example, −12.50 shows as
            // 12.50 in red.
            if (sensexChange >= 0)
            {
                // SynchronizationContext.Send runs the delegate synchronously on the context's
                // thread. The brush change is complete before the next step, and mwindow must
                // exist for it to run.
                if (mwindow != null)
                    synchronizationContext.Send(o => { mwindow.SENSEXTB.Foreground = UIInterations.GetWhiteForGroundColor; }, null);
                ChangeInValueTxtBlock = string.Format(UIInterations.GetCommonText, sensexChange);
            }
            else
            {
                if (mwindow != null)
                    synchronizationContext.Send(o => { mwindow.SENSEXTB.Foreground = UIInterations.GetRedFontColor; }, null);
                sensexChange *= -1;
                ChangeInValueTxtBlock = string.Format(UIInterations.GetCommonText, sensexChange);
            }
            // The same white/red and magnitude rule applies to the indicative close change, but
            // only when an indicative close exists.
            if (sensexIndicativeClose != 0)
            {
                if (sensexCloseChange >= 0)
                {
                    if (mwindow != null)
                        synchronizationContext.Send(o => { mwindow.SENSEXINDICATIVECLOSETB.Foreground = UIInterations.GetWhiteForGroundColor; }, null);
                    ChangeInValueTxtBlock1 = string.Format(UIInterations.GetCommonText, sensexCloseChange);
                }
                else
                {
                    if (mwindow != null)
                        synchronizationContext.Send(o => { mwindow.SENSEXINDICATIVECLOSETB.Foreground = UIInterations.GetRedFontColor; }, null);
                    sensexCloseChange *= -1;
                    ChangeInValueTxtBlock1 = string.Format(UIInterations.GetCommonText, sensexCloseChange);
                }
            }
            else
            {
                // With no indicative close, the indicative close block is made transparent instead
                // of coloured.
                if (mwindow != null)
                    synchronizationContext.Send(o => { mwindow.SENSEXINDICATIVECLOSETB.Foreground = UIInterations.GetTrastarentForGroundColor; }, null);
            }
        }
        else if (obj.IndexCode == RoleInformationDetails.GETInstance.BankexTokenNo)
        {
            // The BANKEX branch matches on the BANKEX token number, not a fixed code. It computes
            // only the indicative close and its change; no current value or day change is shown
            // for BANKEX.
            if (IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.BankexTokenNo].IndicatorPrevClose == 1)
            {
                bankexIndicativeClose = (Convert.ToDouble(IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.BankexTokenNo].IndicativeClose) / Math.Pow(10, 2));
            }
            else
            {
                bankexIndicativeClose = 0;
            }

            // The previous-close source is chosen the opposite way from SENSEX. Indicator 1 reads
            // it from the tick, and any other value reads it through FindClosePriceFromINI.
            if (IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.BankexTokenNo].IndicatorPrevClose == 1)
            {
                bankexPreviousClose = Convert.ToDouble(obj.PreviousIndexClose / Math.Pow(10, 2));
            }
            else
            {
                bankexPreviousClose = FindClosePriceFromINI(IndexCloseMemory.iniIdxClosePriceDict[RoleInformationDetails.GETInstance.BankexTokenNo].IndexCode);
            }
            // With no indicative close, or a previous close of 0, the close change stays 0.
            if (bankexIndicativeClose != 0)
            {
                if (bankexPreviousClose != 0)
                {
                    bankexCloseChange = bankexIndicativeClose - bankexPreviousClose;
                }
                else
                    bankexCloseChange = 0;
            }
            else
            {
                bankexCloseChange = 0;
            }
            // Same display rule as SENSEX: with no indicative close, both texts get the null
            // value, and the block is made transparent below.
            if (bankexIndicativeClose != 0)
                CurrentBankexCloseTxtBlock = string.Format(UIInterations.GetCommonText, bankexIndicativeClose);
            else
            {
                CurrentBankexCloseTxtBlock = UIInterations.GetNullValue;
                ChangeInValueTxtBlock2 = UIInterations.GetNullValue;
            }


            // A non-negative change is white and a negative one red, with the sign dropped from
            // the text.
            if (bankexIndicativeClose != 0)
            {
                if (bankexCloseChange >= 0)
                {
                    if (mwindow != null)
                        synchronizationContext.Send(o => { mwindow.BANKEXINDICATIVECLOSETB.Foreground = UIInterations.GetWhiteForGroundColor; }, null);
                    ChangeInValueTxtBlock2 = string.Format(UIInterations.GetCommonText, bankexCloseChange);
                }
                else
                {

                    if (mwindow != null)
                        synchronizationContext.Send(o => { mwindow.BANKEXINDICATIVECLOSETB.Foreground = UIInterations.GetRedFontColor; }, null);
                    bankexCloseChange *= -1;
                    ChangeInValueTxtBlock2 = string.Format(UIInterations.GetCommonText, bankexCloseChange);
                }
            }
            else
            {
                if (mwindow != null)
                    synchronizationContext.Send(o => { mwindow.BANKEXINDICATIVECLOSETB.Foreground = UIInterations.GetTrastarentForGroundColor; }, null);
            }
        }
    }

    /// <summary>
    /// Starts the BroadCast Process
    /// </summary>
    public void StartBroadCast()
    {

        // The alert catcher handlers are invoked with a null argument before any listener exists,
        // so their setup is in place before ticks start.
        MenuAlertCatcherClick(null);
        MenuAlertCatcherSettingClick(null);

        BoltPro boltPro = new BoltPro();


        // Per-segment addresses and ports default to the BoltPro production settings. They are
        // replaced below only for priority connection type 'T'. The Egr address is never replaced.
        string EquityBCastIP = BoltPro.EquityIP1BCastProd;
        int EquityBCastPort = Convert.ToInt32(BoltPro.EquityPort1BCastProd);


        string DerivativeBCastIP = BoltPro.DerivativeIP1BCastProd;
        int DerivativeBCastPort = Convert.ToInt32(BoltPro.DerivativePort1BCastProd);


        string CurrencyBCastIP = BoltPro.CurrencyIP1BCastProd;
        int CurrencyBCastPort = Convert.ToInt32(BoltPro.CurrencyPort1BCastProd);


        string CommodityBCastIP = BoltPro.CommodityIPProd;
        int CommodityBCastPort = Convert.ToInt32(BoltPro.CommodityPortBCastProd);


        string EgrBCastIP = BoltPro.EgrIPProd;
        int EgrBCastPort = Convert.ToInt32(BoltPro.EgrPortBCastProd);


        string InterfaceIP = BoltPro.InterfaceIP;



        // Defaults that stay in force when the priority connection is not available: ConnType
        // stays a space, so neither the 'D'/'B' nor the 'T' paths run.
        char ConnType = ' ';
        short temp_selectPrimaryOrSecondary = 0;
        short temp_priorityConnectionType_Availability = 0;
        string priorityConnectionType_IP_Primary = string.Empty;
        string priorityConnectionType_IP_Secondary = string.Empty;
        string priorityConnectionType_PRIority_Primary = string.Empty;
        string priorityConnectionType_PRIority_Secondary = string.Empty;
        string connectionIP = string.Empty;
        int connectionPort = 0;
        int priorityConnectionType_Port_Primary = 0;
        int priorityConnectionType_Port_Secondary = 0;
        int priorityConnectionType_Port_Third = 0;
        int priorityConnectionType_Port_Fourth = 0;

        // The availability setting gates all priority-connection logic. Any value other than 1
        // leaves the default per-segment listeners.
        temp_priorityConnectionType_Availability = Convert.ToInt16(parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.AvailabilityChkBox));
        if (temp_priorityConnectionType_Availability == 1)
        {
            // This variable first holds the connection type text, used only to choose proxy or
            // direct settings. For 'B' and 'T' it is later overwritten with an IP address.
            priorityConnectionType_IP_Primary = parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.ConnectionType);
            if (priorityConnectionType_IP_Primary == INI.LoginMsgValues.ProxyConnection)
            {
                connectionIP = ParserBoltIni.GetSetting(INI.LoginMsgValues.HTTPProxy, INI.LoginMsgValues.IPAddress);
                connectionPort = Convert.ToInt32(ParserBoltIni.GetSetting(INI.LoginMsgValues.HTTPProxy, INI.LoginMsgValues.Port));
            }
            else
            {
                connectionIP = ParserBoltIni.GetSetting(INI.LoginMsgValues.DirectConn, INI.LoginMsgValues.IPAddress);
                connectionPort = Convert.ToInt32(ParserBoltIni.GetSetting(INI.LoginMsgValues.DirectConn, INI.LoginMsgValues.Port));
            }
            // Convert.ToChar on a string needs exactly one character. A missing or longer setting
            // throws, and nothing here catches it.
            ConnType = Convert.ToChar(parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.Connection));
            if (ConnType == 'B' || ConnType == 'T')
            {
                // The checkbox value 1 picks the primary address with its Try1 port. Any other
                // value picks the secondary address with its Try2 port. Either way, the chosen
                // pair becomes the base for all four channels.
                temp_selectPrimaryOrSecondary = Convert.ToInt16(parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.PrimaryOrSecondaryChkBox));
                if (temp_selectPrimaryOrSecondary == 1)
                {
                    priorityConnectionType_IP_Primary = parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.PrimaryOrSecondaryPrimary);
                    priorityConnectionType_Port_Primary = Convert.ToInt32(parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.PrimaryOrSecondaryTry1));
                }
                else
                {
                    priorityConnectionType_IP_Primary = parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.PrimaryOrSecondarySecondary);
                    priorityConnectionType_Port_Primary = Convert.ToInt32(parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.PrimaryOrSecondaryTry2));
                }
                // The IP1 setting is passed as the priority value and, in the 'T' path, as the
                // interface address. The secondary channel reuses the same values.
                priorityConnectionType_PRIority_Primary = parser.GetSetting(INI.PriorityConnection, INI.LoginMsgValues.IP1);
                priorityConnectionType_PRIority_Secondary = priorityConnectionType_PRIority_Primary;
                priorityConnectionType_IP_Secondary = priorityConnectionType_IP_Primary;
                // The four channels use consecutive ports from the chosen base. For example, a
                // base of 5000 gives 5001, 5002 and 5003 for the second, third and fourth
                // channels.
                priorityConnectionType_Port_Secondary = priorityConnectionType_Port_Primary + 1;
                priorityConnectionType_Port_Third = priorityConnectionType_Port_Secondary + 1;
                priorityConnectionType_Port_Fourth = priorityConnectionType_Port_Third + 1;
            }
        }
        // Types 'D' and 'B' use one common listener for all segments instead of one listener per
        // segment. 'B' additionally configures four socket channels on it.
        if (temp_priorityConnectionType_Availability == 1 && (ConnType == 'D' || ConnType == 'B'))
        {
            int memberID = 0;
            int DealerId = 0;
            // Institutional terminals identify by institution and dealer ids. Other terminals use
            // member and trader ids, cast to int.
            if (!RoleInformationDetails.GETInstance.IsInstTerminal)
            {
                memberID = (int)RoleInformationDetails.GETInstance.MemberId;
                DealerId = (int)RoleInformationDetails.GETInstance.TraderId;
            }
            else
            {
                memberID = RoleInformationDetails.GETInstance.InstId;
                DealerId = RoleInformationDetails.GETInstance.DealerId;
            }
            // The selected segments form a 4-bit mask: equity 1, derivative 2, currency 4,
            // commodity 8. The mask indexes this 16-entry table, so every combination is in range.
            // For example, equity plus currency gives 5, which passes arrayForInstType[5] = 6.
            int[] arrayForInstType = { 0, 2, 3, 5, 4, 6, 7, 1, 9, 10, 11, 13, 12, 14, 15, 8 };
            int equityCheckInst = 0;
            if (LoginScreenVM.EquityBrdChk)
                equityCheckInst = equityCheckInst + 1;
            if (LoginScreenVM.DerBrdChk)
                equityCheckInst = equityCheckInst + 2;
            if (LoginScreenVM.CurBrdChk)
                equityCheckInst = equityCheckInst + 4;
            if (LoginScreenVM.CommodityBrdChk)
                equityCheckInst = equityCheckInst + 8;
            // The listener connects to the proxy or direct address chosen above, not to the
            // per-segment broadcast addresses.
            CommonListener = new BroadcastListener(connectionIP, connectionPort, InterfaceIP, 0, memberID, DealerId, arrayForInstType[equityCheckInst]); //ListeneFor Common Port
            if (ConnType == 'B' || ConnType == 'T')
            {
                // The channel slots are 0, 1, 2 and 4, each paired with the base, +1, +2 and +3
                // port in turn.
                CommonListener.SetSocketMode(0, ConnType, temp_selectPrimaryOrSecondary, priorityConnectionType_IP_Primary, priorityConnectionType_Port_Primary, priorityConnectionType_PRIority_Primary, 0);
                CommonListener.SetSocketMode(0, ConnType, temp_selectPrimaryOrSecondary, priorityConnectionType_IP_Secondary, priorityConnectionType_Port_Secondary, priorityConnectionType_PRIority_Secondary, 1);
                CommonListener.SetSocketMode(0, ConnType, temp_selectPrimaryOrSecondary, priorityConnectionType_IP_Primary, priorityConnectionType_Port_Third, priorityConnectionType_PRIority_Primary, 2);
                CommonListener.SetSocketMode(0, ConnType, temp_selectPrimaryOrSecondary, priorityConnectionType_IP_Primary, priorityConnectionType_Port_Fourth, priorityConnectionType_PRIority_Primary, 4);
            }


        }
        else
        {
            // For 'T', the equity, derivative, currency and commodity listeners use the priority
            // address with the four consecutive ports. InterfaceIP is assigned several times and
            // ends as the IP1 setting.
            if (temp_priorityConnectionType_Availability == 1 && ConnType == 'T')
            {
                EquityBCastIP = priorityConnectionType_IP_Primary;
                EquityBCastPort = priorityConnectionType_Port_Primary;
                InterfaceIP = priorityConnectionType_PRIority_Primary;
                DerivativeBCastIP = priorityConnectionType_IP_Secondary;
                DerivativeBCastPort = priorityConnectionType_Port_Secondary;
                InterfaceIP = priorityConnectionType_PRIority_Secondary;
                CurrencyBCastIP = priorityConnectionType_IP_Primary;
                CurrencyBCastPort = priorityConnectionType_Port_Third;
                InterfaceIP = priorityConnectionType_PRIority_Primary;
                CommodityBCastIP = priorityConnectionType_IP_Primary;
                CommodityBCastPort = priorityConnectionType_Port_Fourth;
                InterfaceIP = priorityConnectionType_PRIority_Primary;
            }
            // Each segment gets its own listener only when selected on the login screen. Commodity
            // also creates the Egr listener.
            if (LoginScreenVM.EquityBrdChk)
                EqtListener = new BroadcastListener(EquityBCastIP, EquityBCastPort, InterfaceIP);
            if (LoginScreenVM.DerBrdChk)
                DerivativeListener = new BroadcastListener(DerivativeBCastIP, DerivativeBCastPort, InterfaceIP);
            if (LoginScreenVM.CurBrdChk)
                CurrencyListener = new BroadcastListener(CurrencyBCastIP, CurrencyBCastPort, InterfaceIP);
            if (LoginScreenVM.CommodityBrdChk)
            {
                CommodityListener = new BroadcastListener(CommodityBCastIP, CommodityBCastPort, InterfaceIP);
                EgrListener = new BroadcastListener(EgrBCastIP, EgrBCastPort, InterfaceIP);
            }
        }


        // The mutex, threads and collections are created before any listener starts, so tick
        // handlers can use them as soon as data flows.
        TLMutex = new Mutex();
        BcastUpdateThread = new Thread(UpdateMktPicScripDetail);
        AlertCatcherThread = new Thread(ProcessAlertsMethod);
        AlertCatcherThread.Priority = ThreadPriority.Lowest;
        VarPercentageBroadcastVM.ObjVarPercentageBroadcastCollection = new ObservableCollection<VarPercentageBroadcastModel>();
        OpenInterestVM.ObjOpenInterstCollection = new ObservableCollection<OpenInterestModel>();
        SessionVM.ObjSessionBroadCastCollection = new ObservableCollection<SessionModel>();
        // Every call adds the handler again. A second call to this method would make each indices
        // event run IndicesBroadCast twice.
        indicesBroadCast += IndicesBroadCast;

        // The same condition as above decides the start path, so the started listeners always
        // match the ones created. The common listener starts with mode 0 and code 15.
        if (temp_priorityConnectionType_Availability == 1 && (ConnType == 'D' || ConnType == 'B'))
        {
            CommonListener.StartListener(0, 15);
            SubscribeInces(-1);
            SubscribeSession(-1);
            SubscribeNews(-1);
        }
        else
        {
            // Each per-segment listener starts with mode 1 and its segment code (0, 1, 2, 4, 5).
            // The same code is passed to the session and news subscriptions. Indices are
            // subscribed only for equity.
            if (LoginScreenVM.EquityBrdChk)
            {
                EqtListener.StartListener(1, 0);
                SubscribeInces(0);
                SubscribeSession(0);
                SubscribeNews(0);
            }
            if (LoginScreenVM.DerBrdChk)
            {
                DerivativeListener.StartListener(1, 1);
                SubscribeSession(1);
                SubscribeNews(1);
            }
            if (LoginScreenVM.CurBrdChk)
            {
                CurrencyListener.StartListener(1, 2);
                SubscribeSession(2);
                SubscribeNews(2);
            }
            if (LoginScreenVM.CommodityBrdChk)
            {
                CommodityListener.StartListener(1, 4);
                SubscribeSession(4);
                SubscribeNews(4);
                EgrListener.StartListener(1, 5);
                SubscribeSession(5);
                SubscribeNews(5);
            }
        }


        // The update and alert threads start last, after the listeners and subscriptions are set
        // up.
        BcastUpdateThread.Start();
        AlertCatcherThread.Start();
    }

    /// <summary>
    /// Start BoltPro
    /// </summary>
    public void StartOnlyBowBroadCast()
    {
        // A lighter start: alert catcher setup and the update thread only. No listeners, no
        // alert-processing thread, and no indices handler are set up.
        MenuAlertCatcherClick(null);
        MenuAlertCatcherSettingClick(null);
        TLMutex = new Mutex();
        BcastUpdateThread = new Thread(UpdateMktPicScripDetail);
        BcastUpdateThread.Start();
    }
    public static void SubscribeInces(int Segment)
    {
        // Segment 0 attaches to the equity listener and −1 to the common listener. Any other value
        // does nothing. The chosen listener must already exist, or the += throws a
        // NullReferenceException.
        if (Segment == 0)
            EqtListener.IndicesTick += UpdateIndices;
        else if (Segment == -1)
            CommonListener.IndicesTick += UpdateIndices;
    }

    #endregion

    #region PublicMethods

    public static void SendTradeRequest()
    {
        // A new TradeRequest replaces the static one for every role. Roles other than Admin and
        // Trader get nothing more.
        tradeRequest = new TradeRequest();
        if (RoleInformationDetails.GETInstance.Role == Enumerations.Role.Admin.ToString())
        {
            // The request is sent on a new thread. Threads created this way are foreground by
            // default, so a running send keeps the process alive.
            LoadNPProgressBar(true);
            Thread threadRoleAdminMktWatchThread = new Thread(TradeRequestHandler.SendTradeRequestMthd);

            threadRoleAdminMktWatchThread.Name = Resources.ThreadNameRoleAdminMktWatch;
            threadRoleAdminMktWatchThread.Start();
            ttTE = Resources.TradeRequestCurrencySubsciptionDisplay;
        }
        else if (RoleInformationDetails.GETInstance.Role == Enumerations.Role.Trader.ToString())
        {
            // A failure opening the bulletin board is logged only. The finally block still opens
            // the personal download window and starts the price trade request for traders.
            try
            {
                ZALVITROBulletinsBoard objZALVITROBulletinsBoard = new ZALVITROBulletinsBoard();
                objZALVITROBulletinsBoard.Activate();
                objZALVITROBulletinsBoard.Show();
                CommonFunctions.AddInWindowsDict(objZALVITROBulletinsBoard);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
            finally
            {
                View.PersonalDownload.PersonalDownload objPersonalDownload = new View.PersonalDownload.PersonalDownload();
                objPersonalDownload.Activate();
                objPersonalDownload.Show();
                CommonFunctions.AddInWindowsDict(objPersonalDownload);

                LoadNPProgressBar(true);

                // This thread reuses the admin market-watch thread name resource.
                Thread threadRoleTraderZALVITROBulletinThread = new Thread(TradeRequestHandler.SendPriceTradeRequestMthd);
                threadRoleTraderZALVITROBulletinThread.Name = Resources.ThreadNameRoleAdminMktWatch;
                threadRoleTraderZALVITROBulletinThread.Start();
                ttTE = Resources.TradeRequestPriceUpdate;

            }
        }
    }


    /// <summary>
    /// Opens up the All Indices Screen
    /// </summary>
    private static void Menuindicesclick()
    {
        // Nothing opens unless logged in. An existing All_Indices window is reused instead of
        // creating a second one.
        if (RoleInformationDetails.GETInstance.IsLoggedIN)
        {
            All_Indices obj_All_Indices = Application.Current.Windows.OfType<All_Indices>().FirstOrDefault();
            if (obj_All_Indices != null)
            {
                if (obj_All_Indices.WindowState == WindowState.Minimized)
                    obj_All_Indices.WindowState = WindowState.Normal;
                obj_All_Indices.Owner = Application.Current.MainWindow;

                // The window is placed near the primary screen's bottom-right corner. On 1920×1080
                // this gives Top 1080−338 = 742 and Left 1920−385 = 1535.
                int screenWidthPixelValue = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString(CultureInfo.InvariantCulture));
                int screenHeightPixelValue = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString(CultureInfo.InvariantCulture));
                obj_All_Indices.Top = screenHeightPixelValue - 338;
                obj_All_Indices.Left = screenWidthPixelValue - 385;

                obj_All_Indices.Focus();
                obj_All_Indices.Show();


            }
            else
            {
                // A new window gets the same placement and is then passed to GetWindowsLocation
                // before it is shown.
                obj_All_Indices = new All_Indices();
                obj_All_Indices.Owner = Application.Current.MainWindow;
                int screenWidthPixelValue = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width.ToString(CultureInfo.InvariantCulture));
                int screenHeightPixelValue = Convert.ToInt32(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height.ToString(CultureInfo.InvariantCulture));
                obj_All_Indices.Top = screenHeightPixelValue - 338;
                obj_All_Indices.Left = screenWidthPixelValue - 385;
                obj_All_Indices.Activate();
                // retains its location at next opening
                CommonFunctions.GetWindowsLocation(obj_All_Indices);
                obj_All_Indices.Show();


            }
        }
    }





    public void loadcommonmessaging(bool MainWindowLoaded)
    {
        // An existing messaging window is reused. It is given the main window as owner only when
        // the main window is loaded.
        CommonMessagingWindow objCommonMessagingWindow = Application.Current.Windows.OfType<CommonMessagingWindow>().FirstOrDefault();
        if (objCommonMessagingWindow != null)
        {
            if (MainWindowLoaded)
                objCommonMessagingWindow.Owner = Application.Current.MainWindow;
            // Only the reused window is hidden from the taskbar. A newly created one keeps its
            // default.
            objCommonMessagingWindow.ShowInTaskbar = false;
            objCommonMessagingWindow.Activate();
            CommonFunctions.GetWindowsLocation(objCommonMessagingWindow);// retains its position
            objCommonMessagingWindow.Show();
        }
        else
        {
            objCommonMessagingWindow = new CommonMessagingWindow();


            if (MainWindowLoaded)
                objCommonMessagingWindow.Owner = Application.Current.MainWindow;


            objCommonMessagingWindow.Activate();

            CommonFunctions.GetWindowsLocation(objCommonMessagingWindow);// retains its position
            objCommonMessagingWindow.Show();

        }


        // Startup steps run only once the main window is loaded: focus, optional stopwatch
        // logging, then the login screen.
        if (MainWindowLoaded)
        {
            Application.Current.MainWindow.Focus();
            // A missing LoginStatus setting becomes "0". Only "1" starts the stopwatch utility.
            LoggingOrder = parser.GetSetting(INI.LogSection, INI.LoginStatus) == null ? "0" : parser.GetSetting(INI.LogSection, INI.LoginStatus);
            if (!string.IsNullOrEmpty(LoggingOrder))
            {
                if (LoggingOrder == "1")
                {
                    StopwatchUtility.StartStopWatchUtility();
                }
            }
            ByPassLogin = parser.GetSetting(INI.LogSection, INI.ByPassLogin);
            // ByPassLogin "0" goes through ShowLoginScreen, and "1" builds the login screen here.
            // Any other value, including a missing setting, shows no login screen.
            if (ByPassLogin == "0")
            {
                ShowLoginScreen();
            }
            else if (ByPassLogin == "1")
            {
                // A new LoginScreen is always created, replacing whatever the lookup found. It is
                // registered in the windows dictionary after being shown.
                var loginscreen = Application.Current.Windows.OfType<LoginScreen>().FirstOrDefault();
                loginscreen = new LoginScreen();
                //Makes the parent screen as Main Wimdow, (Login Screen)
                loginscreen.Owner = Application.Current.MainWindow;



                //Gets activated
                loginscreen.Activate();

                CommonFunctions.GetWindowsLocation(loginscreen);
                //Shows the Login Screen, (Login screen)
                loginscreen.Show();
                CommonFunctions.AddInWindowsDict(loginscreen);
            }

        }

    }

    private void Showindices()
    {
        try
        {
            // The process name and the start path are each chosen by the proxy flag.
            // GetProcessesByName expects a name without the .exe extension, and only the first
            // matching process is killed.
            string path;
            if (RoleInformationDetails.GETInstance.IsProxy)
            {
                path = UIInterations.BowProLauncherProxy;

            }
            else
            {
                path = UIInterations.BowProLauncher;
            }
            process = Process.GetProcessesByName(path).FirstOrDefault();
            if (process != null)
                process.Kill();
            // The launcher is restarted with the fixed launcher arguments. The process and start
            // info are kept in fields.
            if (RoleInformationDetails.GETInstance.IsProxy)
            {
                info = new ProcessStartInfo(bowProLauncherProxyPath.ToString());
            }
            else
            {
                info = new ProcessStartInfo(bowProLauncherPath.ToString()); 
            }
            
            info.Arguments = UIInterations.BowProLauncherArgs;
            process = Process.Start(info);
        }
        catch (Exception ex)
        {
            ExceptionUtility.LogError(ex, -1);
            // The error is logged and then rethrown, so callers still see the failure.
            throw;
        }
    }

    public static void ExitApplication()
    {
        // Exit is delegated entirely to GenerateCloseRequest.
        GenerateCloseRequest();
    }

    // upgrades the old launcher to the new launcher
    public static void BoltProLauncherFileReplace()
    {
        try
        {
            // The new launcher replaces the main executable only when both files exist in the
            // current directory. The old file is deleted before the move.
            string newLauncherPath = Directory.GetCurrentDirectory() + "\\" + NewLauncherName;
            if (File.Exists(newLauncherPath))
            {
                string sourcePath = Directory.GetCurrentDirectory() + "\\" + ExeProcessName + ".exe";
                if (File.Exists(sourcePath))
                {
                    File.Delete(sourcePath);
                    File.Move(newLauncherPath, sourcePath);
                }
            }

            // The same new-launcher file is checked again for the _rpt executable. If the first
            // block already moved it, the file is gone and _rpt is left alone. The _rpt copy is
            // replaced only when the main executable was absent.
            string newLauncherPath_rpt = Directory.GetCurrentDirectory() + "\\" + NewLauncherName;
            if (File.Exists(newLauncherPath_rpt))
            {
                string sourcePath_rpt = Directory.GetCurrentDirectory() + "\\" + ExeProcessName + "_rpt.exe";
                if (File.Exists(sourcePath_rpt))
                {
                    File.Delete(sourcePath_rpt);
                    File.Move(newLauncherPath_rpt, sourcePath_rpt);
                }
            }
        }
        catch (Exception ex)
        {
            ExceptionUtility.LogError(ex, -1);
        }
    }

public static void Readlogfiles(string FilePath, string seperator)
    {
        // The folder is built as the log folder plus a dated folder name, then a day subfolder in
        // the day format. It is created if absent, and the given file name is resolved inside it.
        string logFolderName = Resources.Log1FolderName;
        DateTime today = CommonFunctions.GetDate();
        today = today.Date;
        string dateFolderName = logFolderName + today.ToString(Resources.DateFormat);
        DirectoryInfo logDirectory = new DirectoryInfo(Path.Combine(Environment.CurrentDirectory, Resources.LogFolder) + dateFolderName
            + Path.DirectorySeparatorChar + CommonFunctions.GetDate().ToString(Resources.DayFolderFormat)
                            + Path.DirectorySeparatorChar);
        if (!Directory.Exists(logDirectory.ToString()))
            Directory.CreateDirectory(logDirectory.ToString());
        FilePath = Path.Combine(logDirectory.ToString(), FilePath);

        FileStream fs = null;
        BinaryReader br = null;
        //Readint the file after 
        try
        {
            // A missing file shows a message and returns without reading. The finally block still
            // runs.
            if (File.Exists(FilePath))
                fs = new FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read);
            else
            {
                MessageBox.Show(Resources.fileNotExist, Resources.fileNotExistCaption, MessageBoxButton.OK, MessageBoxImage.Hand);
                return;
            }
            // Records are read back-to-back until the stream ends. The institutional and regular
            // formats differ as below.
            using (br = new BinaryReader(fs))
            {
                if (RoleInformationDetails.GETInstance.IsInstTerminal)
                    while (br.BaseStream.Position != br.BaseStream.Length)
                    {
                        // Institutional record: Int16 interface number, then 9 characters with the
                        // first dropped, then Int16 transaction, Int16 token and Int32 length.
                        var interfaceNumber = br.ReadInt16();
                        //This isused to store all the file unwanted fields
                        string nullassignedstring = new string(br.ReadChars(9)).Substring(1);
                        //This is an bonus byte numbers to allocate data  sure 2048 is enough.
                        var bytearray = new byte[2048];
                        var headertransaction = br.ReadInt16();
                        var token = br.ReadInt16();
                        int messageLen = 0;
                        // The length counts 12 further header bytes, which are skipped. For
                        // example, a length of 112 skips 12 bytes and reads 100 content bytes.
                        messageLen = br.ReadInt32();
                        int headerLength = 12;
                        //read data at new fposition.
                        var contentLen = messageLen - headerLength;
                        //// create a byte array to store the requred data.
                        var header = new byte[contentLen];
                        //set the index to the point where we need to read the data
                        br.ReadBytes(headerLength);
                        //Reading the byte array.
                        Array.Copy(br.ReadBytes(contentLen), header, contentLen);
                        // Only institutional content is passed through CryptoMessageClass.Decrypt
                        // before conversion.
                        bytearray =CryptoMessageClass.Decrypt(header);
                        ConvertInstMsgtype(bytearray, interfaceNumber, seperator, FilePath, nullassignedstring);
                    }
                else
                    while (br.BaseStream.Position != br.BaseStream.Length)
                    {
                        // Regular record: Int16 interface number, 9 characters with the first
                        // dropped, then an Int32 length followed by exactly that many message
                        // bytes.
                        var interfaceNumber = br.ReadInt16();
                        //This isused to store all the file unwanted fields
                        string nullassignedstring = new string(br.ReadChars(9)).Substring(1);
                        int messageLen = 0;
                        messageLen = br.ReadInt32();
                        var header = new byte[messageLen];
                        //Reading the byte array.
                        Array.Copy(br.ReadBytes(messageLen), header, messageLen);
                        // A truncated last record returns fewer bytes than the length, so
                        // Array.Copy throws. The catch then logs the error and the success message
                        // is skipped.
                        ConvertInstMsgtype(header, interfaceNumber, seperator, FilePath, nullassignedstring);
                    }
            }

            // The success message shows globalpath, not the file that was read.
            MessageBox.Show(Resources.fileWrittenSuccessfull + globalpath, Resources.fileWrittenSuccessfullCaption, MessageBoxButton.OK, MessageBoxImage.Information);
        }
        catch (Exception ex)
        {
            ExceptionUtility.LogError(ex, -1);
        }
        finally
        {
            // Closing here covers the early return and exceptions as well. The static
            // logReadWriter is also closed and cleared, so a later read starts without a writer.
            if (br != null)
                br.Close();
            br = null;
            if (fs != null)
                fs.Close();
            fs = null;
            if (logReadWriter != null)
                logReadWriter.Close();
            logReadWriter = null;
        }
    
    }
    public static string GetCurrentTime()
    {

        // The time comes from the custom digital clock's current time, formatted with the
        // TimeFormat resource, not from the system clock.
        string dt = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString(Resources.TimeFormat);
        return dt;
    }

    #endregion
}
