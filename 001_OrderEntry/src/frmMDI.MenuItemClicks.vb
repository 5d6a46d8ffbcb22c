' Turns the main window's menu commands into open-window and tool actions, plus a recursive search
' for a grid control. Most handlers just forward to an opener routine, passing Nothing or a
' KeyEventArgs built for a shortcut key. The handlers that build a form themselves reuse an open
' instance or create one, make Settings.objMDIForm its owner when Settings.RunningInMDI is true,
' and record it in Settings.lstOpenForms and in Settings.htOpenForms under its Name, which later
' lookups rely on. The two WPF windows are kept in Settings, get exactly one data handler and take
' this form as owner; the market data console runs as an outside process built from app settings.
Option Explicit On

#Region "Imports"

Imports System.Configuration
Imports System.Timers
Imports InheritedList
Imports BOLT.GUI
Imports Connection
Imports System.Runtime.InteropServices
Imports OrderManagement
Imports DownloadMaster
Imports System.Net.Dns
Imports System.Net.Sockets
Imports System.Deployment.Application
Imports System.Management
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Security.Cryptography.X509Certificates
Imports Infrastructure
Imports AppGlobals

#End Region


Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form


#Region "For Checking Signing The PFX certificate"



#End Region

#Region " Trading Activity "

#Region " Risk Reports "
    ''' <summary>
    ''' Depth-first search that returns the first control whose runtime type is exactly
    ''' InheritedList.InheritedList; a subclass does not match, because it uses Is on GetType rather
    ''' than TypeOf. It returns Nothing when no match is found. On the way back up, each level
    ''' appends the child it descended through, so controlPath runs from the match outward and never
    ''' holds ctrl itself. For Form &gt; Panel &gt; list, calling it on Form leaves controlPath =
    ''' [list, Panel]. If ctrl is itself the list, controlPath is unchanged.
    ''' </summary>
    Private Function FindInheritedList(ctrl As Control, ByRef controlPath As ArrayList) As Control
        Dim oObj1 As Control
        If ctrl.GetType Is GetType(InheritedList.InheritedList) Then
            oObj1 = ctrl
        ElseIf ctrl.Controls.Count > 0 Then
            For Each c As Control In ctrl.Controls
                ' The same controlPath is passed down, so entries from deeper levels are added
                ' before this level adds c.
                Dim oObj As Control = FindInheritedList(c, controlPath)
                If oObj IsNot Nothing Then
                    controlPath.Add(c)
                    oObj1 = oObj
                    ' Stops at the first child subtree holding a match, so later siblings are
                    ' never searched and only one path is recorded.
                    Exit For
                End If
            Next
        End If
        Return oObj1
    End Function

#End Region
#Region "Exchange Time"
    ''' <summary>
    ''' Always creates a new frmExchangeTime and overwrites Settings.objFrmExchangeTime, whatever
    ''' IsFormAlreadyOpen returns. The two branches differ only in order. The True branch registers
    ''' the form in lstOpenForms and htOpenForms before calling Show. The other branch calls Show
    ''' first and registers afterwards.
    ''' </summary>
    Public Sub ExchangeTime_Clicked()
        If IsFormAlreadyOpen(GetType(frmExchangeTime), True, False, False) = True Then
            Settings.objFrmExchangeTime = New frmExchangeTime
            If Settings.RunningInMDI = True Then
                ' The Owner check always passes for a form that was just constructed. In MDI mode
                ' the main form therefore becomes its owner, which keeps it above the main window
                ' and minimizes it along with it.
                If Settings.objFrmExchangeTime.Owner Is Nothing Then
                    Settings.objFrmExchangeTime.Owner = Settings.objMDIForm
                End If
            End If
            ' Visible is set to True before Show. Show then has nothing left to change, and any
            ' exception it raises is swallowed.
            Settings.objFrmExchangeTime.ShowInTaskbar = False
            Settings.objFrmExchangeTime.SetFormDetails()
            Settings.objFrmExchangeTime.Visible = True
            ' Remove-then-Add keeps one entry per form in the list. The hashtable is keyed by
            ' Name, so the new instance replaces any earlier form registered under the same name.
            If Settings.lstOpenForms.Contains(Settings.objFrmExchangeTime) Then
                Settings.lstOpenForms.Remove(Settings.objFrmExchangeTime)
            End If
            Settings.lstOpenForms.Add(CType(Settings.objFrmExchangeTime, GUI.cmpForm))
            If Settings.htOpenForms.Contains(Settings.objFrmExchangeTime.Name) = True Then
                Settings.htOpenForms.Remove(Settings.objFrmExchangeTime.Name)
            End If
            Settings.htOpenForms.Add(Settings.objFrmExchangeTime.Name, Settings.objFrmExchangeTime)
            Try
                Settings.objFrmExchangeTime.Show()
            Catch ex As Exception
            End Try
        Else
            Settings.objFrmExchangeTime = New frmExchangeTime
            If Settings.RunningInMDI = True Then
                If Settings.objFrmExchangeTime.Owner Is Nothing Then
                    Settings.objFrmExchangeTime.Owner = Settings.objMDIForm
                End If
            End If
            Settings.objFrmExchangeTime.ShowInTaskbar = False
            Settings.objFrmExchangeTime.SetFormDetails()
            Settings.objFrmExchangeTime.Visible = True
            Try
                Settings.objFrmExchangeTime.Show()
            Catch ex As Exception
            End Try
            ' Registration happens after Show here, so if SetFormDetails or the Visible assignment
            ' throws, the form is never recorded.
            If Settings.lstOpenForms.Contains(Settings.objFrmExchangeTime) Then
                Settings.lstOpenForms.Remove(Settings.objFrmExchangeTime)
            End If
            Settings.lstOpenForms.Add(CType(Settings.objFrmExchangeTime, GUI.cmpForm))
            If Settings.htOpenForms.Contains(Settings.objFrmExchangeTime.Name) = True Then
                Settings.htOpenForms.Remove(Settings.objFrmExchangeTime.Name)
            End If
            Settings.htOpenForms.Add(Settings.objFrmExchangeTime.Name, Settings.objFrmExchangeTime)
        End If
    End Sub
#End Region
#End Region

#Region "Market Data Help"
    ''' <summary>
    ''' message.ToString() on a Nothing message throws before Settings.ShowMessage is reached, and
    ''' False is passed as the third argument.
    ''' </summary>
    Private Sub ShowExchangeMessage(message As String)
        Settings.ShowMessage("Message", message.ToString(), False)
    End Sub

    ''' <summary>
    ''' The opener gets Nothing where an event argument would go. The other single-line menu
    ''' handlers in this file follow the same pattern.
    ''' </summary>
    Private Sub mntSectorIndex_Click()
        OpenSectorIndex(Nothing)
    End Sub
    Private Sub mntExchangeLimit_Click()
        Dim frmMarketFilter As frmCMExchangeLimit

        ' An instance that is already open is reused. A new one is built only when none is
        ' registered or the registered one has been disposed; a closed form is disposed and cannot
        ' be shown again.
        frmMarketFilter = CType(Settings.GetOpenForm(GetType(frmCMExchangeLimit)), frmCMExchangeLimit)

        If frmMarketFilter Is Nothing OrElse frmMarketFilter.IsDisposed = True Then

            frmMarketFilter = New frmCMExchangeLimit()
            ' The streak-sector tab is removed only for the ZALVITRO and NSE equity exchanges. For any
            ' other exchange the tab and the default title stay. The value is trimmed and
            ' upper-cased before comparing, so APP_ZALVITRO_EQT and APP_NSE_EQT only match if they are
            ' upper case.
            If Settings.SelectedExchange.Trim.ToUpper = APP_ZALVITRO_EQT Then
                frmMarketFilter.Text = SettingConstant.ChangeZALVITROExchangeLimit
                frmMarketFilter.tbControl.TabPages.Remove(frmMarketFilter.tbpStreakSector)
            ElseIf Settings.SelectedExchange.Trim.ToUpper = APP_NSE_EQT Then
                frmMarketFilter.Text = SettingConstant.ChangeNSEExchangeLimit
                frmMarketFilter.tbControl.TabPages.Remove(frmMarketFilter.tbpStreakSector)
            End If
            If Settings.RunningInMDI = True Then
                If frmMarketFilter.Owner Is Nothing Then
                    frmMarketFilter.Owner = Settings.objMDIForm
                End If
            End If
            ' Only a freshly built form is reset to Normal. A reused form keeps its current window
            ' state, whether minimized or maximized.
            frmMarketFilter.WindowState = FormWindowState.Normal
        End If
        ' MdiParent, Show and Activate run for both new and reused forms. A second click therefore
        ' brings the open window to the front instead of opening a duplicate.
        frmMarketFilter.MdiParent = Me
        frmMarketFilter.Show()
        frmMarketFilter.Activate()

    End Sub

#End Region

#Region " Limits Menu Events"
    Private Sub mntDeposit_Click()
        ' Unlike the handlers that pass Nothing, this one passes a KeyEventArgs built for Keys.D,
        ' so OpenDP receives a key code on this path as well.
        OpenDP(New System.Windows.Forms.KeyEventArgs(Keys.D)) ' call to openDP function to show Deposit Window
    End Sub
#End Region


#Region "Region for SLB & Institutional trades Book"
    ''' <summary>
    ''' Opens the institutional trade book, or brings the open one to the front and refreshes it.
    ''' </summary>
    Private Sub ShowInstitutionalTradeBook()
        OpenInstitutionalTradeBook(Nothing)
    End Sub

    Private Sub mntSLBTradeBook_Click()
        ' Passes Nothing, like the other menu entries in this region.
        OpenSLBTradeBook(Nothing)

    End Sub
#End Region

#Region "Menu Init Events"

    Private Sub mntImportData_Click()
        ImportData(Nothing)

    End Sub
    Private Sub mntExportData_Click()
        ' Export2Xls takes no argument, unlike the neighbouring openers.
        Export2Xls()

    End Sub
    Private Sub mntQuoteLookUp_Click()
        QuoteLookUp(Nothing)
    End Sub
    Private Sub mntMktByPriceGsec_Click()
        OpenMktByPriceGsec(Nothing)
    End Sub
    Private Sub mntDownloadServerMW_Click()
        OpenDownloadServerMW(Nothing)
    End Sub
    Private Sub mntBasketMW_Click()
        OpenBasketMW(Nothing)
    End Sub
    Private Sub mntDownloadClientMaster_Click()
        OpenDownloadClientMaster(Nothing)
    End Sub

    Private Sub mntSpreadHelp_Click()
        OpenSpreadHelp(Nothing)
    End Sub

    Private Sub mntPositionBookOptMW_Click()
        OpenPositionBookOptMW(Nothing)
    End Sub

    Private Sub mntCascade_Click()
        ' LayoutMdi only arranges this form's MDI children. Owned windows that are not MDI
        ' children keep their positions.
        LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub mntTileVertical_Click()
        LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub mntTileHorizontal_Click()
        LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub
    Private Sub mntAddUsefulLink_Click()
        ' A new dialog is built on every click. Its LinkAdded event is wired to AddLinkToURL
        ' before ShowDialog, so links added while the modal dialog is open reach the main form.
        Dim frmAddUsefllLink As New frmAddingUsefullLink
        AddHandler frmAddUsefllLink.LinkAdded, AddressOf AddLinkToURL
        ' ShowDialog blocks this handler until the dialog closes.
        frmAddUsefllLink.ShowDialog()
    End Sub

    Private Sub mntPayOutReport_Click()
        OpenPayOutReport(Nothing)
    End Sub
    Private Sub mntSettlementDates_Click()
        OpenSettlementDates(Nothing)
    End Sub
    Private Sub mntSnp1_Click()
        Opensnp1(Nothing)
    End Sub
    Private Sub mntExportSpecialHoliday_Click()
        ExportSpecialHoliday(Nothing)
    End Sub
    Private Sub mntImportClosingPriceForMargin_Click()
        ImportClosingPriceForMargin(Nothing)
    End Sub
    Private Sub mntImportMarginPerc_Click()
        Importmarginperc(Nothing)
    End Sub
    Private Sub mntDownloadNseDecSharesGsec_Click()
        OpenDownloadNseDecSharesGsec(Nothing)
    End Sub
    Private Sub mntPreExchangeStatusByMarket_Click()
        OpenPreExchangeStatusByMarket(Nothing)
    End Sub
    Private Sub mntDetailsSecurityFurtherSegments_Click()
        OpenDetailsSecurityFurtherSegments(Nothing)
    End Sub
    Private Sub mntExportCashMediumBands_Click()
        ExportCashMediumBands(Nothing)
    End Sub
    Private Sub mntExportSurveillanceSlab_Click()
        ExportSurveillanceSlab(Nothing)
    End Sub
    Private Sub mntExportSurveillanceMeasure_Click()
        ExportSurveillanceMeasure(Nothing)
    End Sub
    Private Sub mntExportSME_Click()
        ExportSME(Nothing)
    End Sub
#End Region


#Region "Region for User Account"

    Public Sub mntUserSettings_Click()
        ' False is passed as the second argument to OpenUserSettings together with the Nothing
        ' argument.
        OpenUserSettings(Nothing, False)
    End Sub
    Private Sub mntHelp_Click()
        ' The help URL is passed straight to Process.Start, which hands it to the shell. The
        ' system's default handler for that address opens it, not this application.
        System.Diagnostics.Process.Start(Settings.AppHelpUrl)
    End Sub
    Private Sub mntBankTransactionReport_Click()
        OpenBankTransactionReport(Nothing)
    End Sub
    Private Sub mntClientMasters_Click()
        OpenClientMasters(Nothing)
    End Sub

    Private Sub mntUserDetails_Click()
        OpenUserDetails(Nothing)
    End Sub

    Private Sub mntUserGroups_Click()
        OpenUserGroups(Nothing)
    End Sub

    Private Sub mntDeletedMsg_Click()
        OpenDeletedMsg(Nothing)
    End Sub

    Private Sub mntEmployeeTradeMessages_Click()
        OpenEmployeeTradeMessages(Nothing)
    End Sub
    Private Sub mntTradeAllocationReport_Click()
        OpenTradeAllocationReport(Nothing)
    End Sub

    Private Sub mntDownloadPayoutRequests_Click()
        OpenDownloadPayoutRequests(Nothing)
    End Sub

    Private Sub mntDownloadUserPayoutTransaction_Click()
        OpenDownloadUserPayoutTransaction(Nothing)
    End Sub
    Private Sub mntDownloadCollectionReport_Click()
        OpenDownloadCollectionReport(Nothing)
    End Sub
    Private Sub mntEmployeeMessages_Click()
        OpenEmployeeMessages(Nothing)
    End Sub
    Private Sub mntDownloadFundTransferReport_Click()
        OpenDownloadFundTransferReport(Nothing)
    End Sub

    Private Sub mntUserPasswordLock_Click()
        OpenUserPasswordLock(Nothing)
    End Sub

    Private Sub mntEmployeeUsers_Click()
        OpenEmployeeUsers(Nothing)
    End Sub

    Private Sub mntUserPreferences_Click()
        OpenUserPreferences(Nothing)
    End Sub

    Private Sub mntUserConsent_Click()
        OpenUserConsent(Nothing)
    End Sub

    Private Sub mntListLoginInfo_Click()
        OpenListLoginInfo(Nothing)
    End Sub

    Public Sub mntAdminReport_Click()
        OpenAdminReport(Nothing)
    End Sub

    Private Sub mntUserExchangeIdentifier_Click()
        OpenUserExchangeIdentifier(Nothing)
    End Sub

    Private Sub mntUserAlertDetails_Click()
        OpenUserAlertDetails(Nothing)
    End Sub
    Private Sub mntUserMessages_Click()
        OpenUserMessages(Nothing)
    End Sub
    Private Sub mntListMTM_Click()
        OpenListMTM(Nothing)
    End Sub
    Private Sub mntListTradingLimits_Click()
        OpenListTradingLimits(Nothing)
    End Sub

    Private Sub mntListTradingRights_Click()
        OpenListTradingRights(Nothing)
    End Sub

    Private Sub mntPSettings_Click()
        OpenPSettings(Nothing)
    End Sub

    Public Sub mntRightsLimits_Click()
        ' SettingConstant.FromMenu tells OpenRightLimits that the call came from the menu.
        ' mntMarketWatch_Click passes the same constant.
        OpenRightLimits(Nothing, SettingConstant.FromMenu)
    End Sub
    Private Sub mntIPAddress_Click()
        OpenIPAddress(Nothing)
    End Sub

    Private Sub mntUserDeposit_Click()
        OpenUserDeposit(Nothing)
    End Sub

    Public Sub mntNewUserDeposit_Click()
        ' A separate entry point from mntUserDeposit_Click: it calls OpenUserDepositNew rather
        ' than OpenUserDeposit.
        OpenUserDepositNew(Nothing)
    End Sub

    Private Sub mntUserSearch_Click()
        OpenUserSearch(Nothing)
    End Sub

    Private Sub mntCPSettings_Click()
    End Sub

    Private Sub mntSendAdminMessages_Click()
        OpenSendAdminMessages(Nothing)
    End Sub
    Private Sub mntAllUserConcise_Click()
        OpenAllUserConcise(Nothing)
    End Sub
    Private Sub mntShortFall_Click()
        OpenShortFall(Nothing)
    End Sub
    Private Sub mntMarginSummary_Click()
        OpenMarginSummary(Nothing)
    End Sub
    Private Sub mntStatic_Click()
        OpenStatic(Nothing)
    End Sub
    Private Sub mntPortfolio_Click()
        OpenPortfolio(Nothing)
    End Sub

    Private Sub mntMarginOrder_Click()
        OpenMarginOrder(Nothing)
    End Sub
    Private Sub mntQuoteStrategies_Click()
        ' Reuse depends on the key: lookup uses SettingConstant.QuoteStrategiesFormName, while
        ' registration below uses the form's Name. The form is found again only when the two
        ' strings match.
        If Not Settings.htOpenForms Is Nothing AndAlso Settings.htOpenForms.ContainsKey(SettingConstant.QuoteStrategiesFormName) Then
            Dim objFrmstrategies As frmQuoteStrategies = CType(Settings.htOpenForms(SettingConstant.QuoteStrategiesFormName), frmQuoteStrategies)
            If objFrmstrategies IsNot Nothing Then
                ' The open instance is made visible and focused rather than rebuilt, so its state
                ' and its ForceFullOrderSent subscription carry over.
                objFrmstrategies.Visible = True
                objFrmstrategies.Focus()
            End If
        Else
            Dim frmQuoteStrategies As New frmQuoteStrategies

            ' The subscription is made once per new instance, so an order sent from the strategies
            ' form reaches OrderSentShowBroadCastMsg on the main form.
            AddHandler frmQuoteStrategies.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg

            If Settings.RunningInMDI = True Then
                If frmQuoteStrategies.Owner Is Nothing Then
                    frmQuoteStrategies.Owner = Settings.objMDIForm
                End If
            End If
            Try
                frmQuoteStrategies.IS_OpenInTab = False
                frmQuoteStrategies.Show()
                ' Both registries are created together when the hashtable is missing, so the list
                ' is replaced too, even if it already existed.
                If Settings.htOpenForms Is Nothing Then
                    Settings.htOpenForms = New System.Collections.Hashtable()
                    Settings.lstOpenForms = New List(Of GUI.cmpForm)
                End If
                ' Hashtable.Add throws on a key that is already present. The exception lands in
                ' the empty Catch, and the list registration after it is skipped.
                Settings.htOpenForms.Add(frmQuoteStrategies.Name, frmQuoteStrategies)
                If Settings.lstOpenForms.Contains(frmQuoteStrategies) = True Then
                    Settings.lstOpenForms.Remove(frmQuoteStrategies)
                End If
                Settings.lstOpenForms.Add(CType(frmQuoteStrategies, GUI.cmpForm))
            Catch ex As Exception
            End Try
            ' Invalidate runs even if Show or registration threw, and queues a repaint of the new
            ' form.
            frmQuoteStrategies.Invalidate()

        End If

    End Sub
    Private Sub mntManualQuoteEntry_Click()
        OpenManualQuoteEntry(Nothing)
    End Sub

    Private Sub mntMarketDataConsole_Click()
        Try
            Dim reader As New AppSettingsReader()
            Dim ServerType, strConsolePath, strConsoleExe As String

            Dim aryServers As String()
            ' The console is told it runs on a market data server only when
            ' Settings.ServerDetails.SERVER equals one of these two names exactly. Array.IndexOf
            ' compares strings case-sensitively.
            ReDim aryServers(1)
            aryServers(0) = "CPU"
            aryServers(1) = "MDS"

            ' The software type picks a set of three config keys: the OX suffix, the OXP suffix,
            ' or no suffix for any other type. AppSettingsReader.GetValue throws for a missing
            ' key, and the outer Catch logs that.
            If Settings.SoftwareType = SoftwareSoftxOxygen Then
                ServerType = CStr(reader.GetValue("ConditionalServerTypeOX", GetType(String)))
                strConsolePath = CStr(reader.GetValue("MDConsolePathOX", GetType(String)))
                strConsoleExe = CStr(reader.GetValue("MDConsoleExeOX", GetType(String)))
            ElseIf Settings.SoftwareType = SoftwareSoftxOxygenPlus Then
                ServerType = CStr(reader.GetValue("ConditionalServerTypeOXP", GetType(String)))
                strConsolePath = CStr(reader.GetValue("MDConsolePathOXP", GetType(String)))
                strConsoleExe = CStr(reader.GetValue("MDConsoleExeOXP", GetType(String)))
            Else
                ServerType = CStr(reader.GetValue("ConditionalServerType", GetType(String)))
                strConsolePath = CStr(reader.GetValue("MDConsolePath", GetType(String)))
                strConsoleExe = CStr(reader.GetValue("MDConsoleExe", GetType(String)))
            End If

            Dim args As String
            Dim aryKeyName, aryKeyValue As String()
            ReDim aryKeyName(3)
            ReDim aryKeyValue(3)

            aryKeyName(0) = "Response"
            aryKeyName(1) = "LoginID"
            aryKeyName(2) = "IsMDServer"
            ' Each switch is built from a name and value slot with the same index, so name i must
            ' stay paired with value i.
            aryKeyValue(0) = Settings.LoginInfo.LoginKeyValue
            aryKeyValue(1) = Settings.LoginInfo.UserLoginId
            If Array.IndexOf(aryServers, Settings.ServerDetails.SERVER) > -1 Then
                aryKeyValue(2) = "1"
            Else
                aryKeyValue(2) = "0"
            End If
            ' The result is a single string: ServerType\Path\Exe followed by /Response:<login key>
            ' /LoginID:<user id> /IsMDServer:<0 or 1>. For example, server MDS with user id U1
            ' ends in /LoginID:U1 /IsMDServer:1.
            args = ServerType & "\" & strConsolePath & "\" & strConsoleExe & " /" & aryKeyName(0) & ":" & aryKeyValue(0) & " /" & aryKeyName(1) & ":" & aryKeyValue(1) & " /" & aryKeyName(2) & ":" & aryKeyValue(2)

            System.Diagnostics.Process.Start(args)
        Catch ex As Exception
            ' Failures are only logged, with the exception message; the user sees no message.
            Logger.WriteLog("Can not Show Market Data Console " + ex.Message)
        End Try
    End Sub
    Private Sub mntZALVITROCharts_Click()
        ' Returns early when IsFormAlreadyOpen reports True, so a second chart window is not
        ' created on that result.
        If IsFormAlreadyOpen(GetType(frmZALVITROCharts), True, False, False) = True Then
            Exit Sub
        End If
        Dim Charts As New frmZALVITROCharts
        If Settings.RunningInMDI = True Then
            If Charts.Owner Is Nothing Then
                Charts.Owner = Settings.objMDIForm
            End If
            ' Here the MDI parent is set only in MDI mode, unlike mntExchangeLimit_Click, which
            ' always sets it.
            Charts.MdiParent = Me
        End If
        Charts.WindowState = FormWindowState.Normal
        Charts.Show()
        ' OpenReport is called after Show, so the report loads into a window that already exists
        ' on screen.
        Charts.OpenReport()
    End Sub
    Private Sub mntMarketStatistics_Click()
        OpenMarketStatistics(Nothing)
    End Sub
    Private Sub mntMarketWatch_Click()
        ' Goes through Settings rather than a local opener and passes the FromMenu constant.
        Settings.OpenMarketWatch(SettingConstant.FromMenu)
    End Sub
    Private Sub mntMarketSummary_Click()
        OpenMarketSummary(Nothing)
    End Sub
    Private Sub mntOptionChain_Click()
        OpenOptionChain()
    End Sub
    Private Sub mntListSpotPrice_Click()
        OpenListSpotPrice(Nothing)
    End Sub

    Private Sub mntIndicesSummary_Click()
        OpenIndicesSummary(Nothing)
    End Sub
    Private Sub mntOptionSnapQuote_Click()
        ' Both arguments are Nothing, so no instrument or caller context is passed to the snap
        ' quote window.
        ShowOptionSnapQuote(Nothing, Nothing)
    End Sub

    Private Sub mntOptionDetailSecurityContracts_Click()
        OpenOptionDetailSecurityContracts(Nothing)
    End Sub

    Private Sub mntDetailsSlbSecurityContracts_Click()
        OpenDetailsSlbSecurityContracts(Nothing)
    End Sub
    Private Sub mntOptionsCalculator_Click()
        OpenOptionsCalculator(Nothing)
    End Sub
    Private Sub mntContractProduct_Click()
        OpenContractProduct(Nothing)
    End Sub
    Private Sub mntMdApi_Click()
        OpenMdApi(Nothing)
    End Sub
    Private Sub mntUserAlertMessages_Click()
        OpenUserAlertMessages(Nothing)
    End Sub
    Public Sub mntMarketMovement_Click()
        ShowMarketMovement(Nothing)
    End Sub
    Private Sub mntIndicesByQuarter_Click()
        OpenIndicesByQuarter(Nothing)
    End Sub
    Private Sub mntTopGainers_Click()
        OpenTopGainers(Nothing)
    End Sub
    Private Sub mntTopLosers_Click()
        OpenTopLosers(Nothing)
    End Sub
    Private Sub mntMostActiveByValue_Click()
        OpenMostActiveByValue(Nothing)
    End Sub
    Private Sub mntMostActiveByVolume_Click()
        OpenMostActiveByVolume(Nothing)
    End Sub

    Private Sub mntDetailsSecurityContracts_Click()
        OpenDetailsSecurityContracts(Nothing)
    End Sub

    Public Sub mntActivityLog_Click()
        OpenActivityLog(Nothing)
    End Sub

    Private Sub mntAdminUserAlertMessages_Click()
        OpenAdminUserAlertMessages(Nothing)
    End Sub
    Private Sub mntEncryptToken_Click()
        OpenEncrytToken(Nothing)
    End Sub
    Private Sub mntAuctionListNSE_Click()
        OpenAuctionListNSE(Nothing)
    End Sub

    Private Sub mntAuctionListZALVITRO_Click()
        OpenAuctionListZALVITRO(Nothing)
    End Sub
    Private Sub mntAuctionListBSEEGR_Click()
        OpenAuctionListBSEEGR(Nothing)
    End Sub
    Public Sub mntMBP_Click()
        ShowMarketByPrice(Nothing)
    End Sub
    Public Sub mntCombinedMarketDepth_Click()
        OpenConsolidatedMBP(Nothing)
    End Sub
    Private Sub mntAuctionMarketByPrice_Click()
        ShowAuctionMarketByPrice(Nothing)
    End Sub
    Private Sub mntDPTransfer_Click()
        OpenDPTransfer(Nothing)
    End Sub
    Private Sub mntOrderTradeMessages_Click()
        OpenOrderTradeMessages(Nothing)
    End Sub
    Private Sub mntBasketOrderMaintenance_Click()
        OpenBasketOrderMaintance(Nothing)
    End Sub
    Private Sub mntHPR_Click()
        OpenHPR(Nothing)
    End Sub

    Private Sub mntTradeSummary_Click()
        OpenTradeSummary(Nothing)
    End Sub

    Public Sub mntNetPosition_Click()
        ' Each of these handlers passes a synthetic KeyEventArgs instead of Nothing: F9 here, F8
        ' for trade net position and for the trade book, F3 for orders, and P for payments.
        OpenNetPosition(New System.Windows.Forms.KeyEventArgs(Keys.F9))
    End Sub
    Public Sub mntTradeNetPosition_Click()
        OpenTradeNetPosition(New System.Windows.Forms.KeyEventArgs(Keys.F8))
    End Sub
    Public Sub mntTrades_Click()
        OpenTradeBook(New System.Windows.Forms.KeyEventArgs(Keys.F8))
    End Sub
    Public Sub mntOrders_Click()
        OpenOrderList(New System.Windows.Forms.KeyEventArgs(Keys.F3))
    End Sub
    Public Sub mntPayments_Click()
        OpenPaymentsList(New System.Windows.Forms.KeyEventArgs(Keys.P))
    End Sub
    Public Sub mntUserRiskPreferences_Click()
        OpenUserRiskPreferences()
    End Sub
#Region "Region for Create Basket by CEO"
    Public Sub mntCreateProductBasket_Click()
        CreateProductBasket()
    End Sub
    Public Sub mntProductBasketMapping_Click()
        ' The BasketForm is created once and kept in Settings, so later clicks reuse the same
        ' object and the WPF window hosted in it.
        If Settings.objBasketForm Is Nothing Then
            Settings.objBasketForm = New CommonFrontEnd.View.BasketForm()
        End If

        ' Removing the handler before adding it leaves exactly one subscription. Without the
        ' removal, every click would add another, and GetDataFrmSrv would run once per click each
        ' time GetDataFromServer is raised.
        RemoveHandler Settings.objBasketForm.objclientBasketMap.objClientBasketMapVM.GetDataFromServer, AddressOf GetDataFrmSrv
        AddHandler Settings.objBasketForm.objclientBasketMap.objClientBasketMapVM.GetDataFromServer, AddressOf GetDataFrmSrv

        ' EnableModelessKeyboardInterop lets a modeless WPF window opened from a Windows Forms app
        ' receive keyboard input, such as typing into text boxes, through the WinForms message
        ' loop.
        Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(Settings.objBasketForm.objclientBasketMap)
        Dim objHelper = New System.Windows.Interop.WindowInteropHelper(Settings.objBasketForm.objclientBasketMap)

        ' Making this form's handle the WPF window's owner keeps the window above the main form
        ' and minimizes it with the main form.
        objHelper.Owner = Me.Handle
        Settings.objBasketForm.objclientBasketMap.Show()
    End Sub

#End Region
    ''' <summary>
    ''' mntViewSpHolding_Click: Opens the form to View Product Holdings
    ''' </summary>
    Public Sub mntViewSpHolding_Click()

        ' The SpecialHoldings window is created lazily and stored in Settings, and the same
        ' instance is shown again on later clicks.
        If Settings.objSpecialHoldings Is Nothing Then
            Settings.objSpecialHoldings = New CommonFrontEnd.View.SpecialHoldings()
        End If

        ' The handler is removed first so that repeated clicks leave a single GetDataFromServr
        ' subscription for GetDataFrmSrv.
        RemoveHandler Settings.objSpecialHoldings.objSpHoldingsVM.GetDataFromServr, AddressOf GetDataFrmSrv
        AddHandler Settings.objSpecialHoldings.objSpHoldingsVM.GetDataFromServr, AddressOf GetDataFrmSrv

        Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(Settings.objSpecialHoldings)
        Dim objHelper = New System.Windows.Interop.WindowInteropHelper(Settings.objSpecialHoldings)

        ' The owner is set before Show, so the window opens already tied to the main form.
        objHelper.Owner = Me.Handle
        Settings.objSpecialHoldings.Show()
        ' Initialise runs after Show, on every click, so a reused window is initialised again each
        ' time it is shown.
        Settings.objSpecialHoldings.Initialise()

    End Sub

#End Region

End Class
