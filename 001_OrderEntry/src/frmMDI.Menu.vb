' Handlers for the main window's ribbon menu items, most of which forward to a routine of the main
' window, often with a Nothing argument, so several items end in the same routine. Plain windows
' go through OpenMenuWindow, which reuses an open window of the requested type or builds a new
' child of the main window and logs any failure. A few handlers work on main-window state
' directly: the ticker and status strips, the ribbon host's height, the list of child windows and
' a kept blocked-user window. Links and the news program start through Process.Start, and failures
' are logged, not shown.
Imports Infrastructure

''' <summary>
''' The handlers that InitializeMenu attaches to the ribbon's events and that had no body: each
''' runs the routine of the window or command that the menu item names.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' Brings an open window of the type to the front, or opens a new one in the main window.
    ''' </summary>
    Private Sub OpenMenuWindow(Of T As {Form, New})()
        ' When the check reports a window of type T, the method leaves before the wait cursor is
        ' set, so no second instance is built and the cursor is never touched.
        If IsFormAlreadyOpen(GetType(T), True, False, False) Then Exit Sub
        ' The cursor is set before the constructor runs because building the form may take time;
        ' the Finally block restores it even when the constructor or Show throws.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The New constraint permits this parameterless construction, and the Form constraint
            ' is what allows MdiParent and Show below.
            Dim objForm As New T()
            ' Casting to Object makes the IS_OpenInTab assignment late-bound, because T is only
            ' known as a Form here; it is done only for cmpForm windows and before Show.
            If TypeOf objForm Is GUI.cmpForm Then CType(objForm, Object).IS_OpenInTab = False
            ' As an MDI child the window sits inside the main window and appears in MdiChildren,
            ' which DoWindowActivate scans.
            objForm.MdiParent = Me
            objForm.Show()
        Catch ex As Exception
            ' Failures from the constructor or Show are logged with the window type's name and
            ' then swallowed, so the user sees no message.
            Logger.WriteLog("OpenMenuWindow " & GetType(T).Name & " : " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Market watch, scrips and analysis"
    ''' <summary>
    ''' My market watch, its default and My home all open the same market watch routine.
    ''' </summary>
    Private Sub mntMyMarketWatch_Click()
        mntMarketWatch_Click()
    End Sub
    Private Sub mntMyMarketWatchDef_Click()
        mntMarketWatch_Click()
    End Sub
    Private Sub mntMyHome_Click()
        mntMarketWatch_Click()
    End Sub
    Private Sub mntMultipleMw_Click()
        OpenMenuWindow(Of frmListMarketWatch)()
    End Sub
    ''' <summary>
    ''' Add contract and add script both call AddScript with Nothing, so both items behave alike.
    ''' </summary>
    Private Sub mntAddContract_Click()
        AddScript(Nothing)
    End Sub
    Private Sub mntAddScript_Click()
        AddScript(Nothing)
    End Sub
    Private Sub mntDownloadTouchLineScripts_Click()
        OpenMenuWindow(Of frmDownloadTouchLineScripts)()
    End Sub
    ''' <summary>
    ''' Roll back runs the same upgrade routine as Download updates further down.
    ''' </summary>
    Private Sub mntRollBack_Click()
        UpgradeVersion()
    End Sub
    Private Sub mntListFormula_Click()
        OpenFormula(Nothing)
    End Sub
    Private Sub mntStockLoosingMomentum_Click()
        StocksLoosingMomentum()
    End Sub
    Private Sub mntStockGainingMomentum_Click()
        StocksGainingMomentum()
    End Sub
    Private Sub mntNew52WeekHighLow_Click()
        Stocks52WeekHighLow()
    End Sub
    Private Sub mntGappingUpToday_Click()
        ListGappingUpToday()
    End Sub
    Private Sub mntGappingDownToday_Click()
        ListGappingDownToday()
    End Sub
    Private Sub mntBullishBarReversal_Click()
        BullishStockForToday()
    End Sub
    Private Sub mntBearishBarReversal_Click()
        BarishStockForToday()
    End Sub
    Private Sub SecurityAndContractsAnalysisToolStripMenuItem_Click()
        mntDetailsSecurityContracts_Click()
    End Sub
    Private Sub mostActiveByVolumeToolStripMenuItem_Click()
        mntMostActiveByVolume_Click()
    End Sub
    Private Sub mnuMostActiveByValue_Click()
        mntMostActiveByValue_Click()
    End Sub
    Private Sub mnuTopGainers_Click()
        mntTopGainers_Click()
    End Sub
    Private Sub TopLosersToolStripMenuItemClick()
        mntTopLosers_Click()
    End Sub
    ''' <summary>
    ''' The NCDEX and MCX warehouse items both pass Nothing, so nothing tells the routine which item
    ''' was clicked.
    ''' </summary>
    Private Sub NCDEXWarehouseDetailsToolStripMenuItem_Click()
        OpenWareHouse(Nothing)
    End Sub
    Private Sub MCXWarehouseDetailsToolStripMenuItem_Click()
        OpenWareHouse(Nothing)
    End Sub
    Private Sub downloadBhavCopy_Click()
        OpenMenuWindow(Of frmBhavCopy)()
    End Sub
    Private Sub mntDSPPreference_Click()
        mntListSpotPrice_Click()
    End Sub
    Private Sub mntCharts_Click()
        OpenCharts(Nothing)
    End Sub
    Private Sub mnuChartofBSECO_Click()
        mntZALVITROCharts_Click()
    End Sub
    Private Sub mnuthomsonNews_Click()
        Try
            ' The program is looked up in the application's startup folder; if it is missing or
            ' cannot start, the error is logged and the click has no other effect.
            Process.Start(IO.Path.Combine(Application.StartupPath, "NewsPlus.exe"))
        Catch ex As Exception
            Logger.WriteLog("NewsPlus : " & ex.Message)
        End Try
    End Sub
    ''' <summary>The trade ticker strip shows in place of the status strip, as the user's ticker setting does.</summary>
    Private Sub mntShowTradeTicker_Click()
        ' The setting is turned on first and both strips are then derived from it, so the ticker
        ' and status strips always end up with opposite visibility: ticker shown, status hidden.
        TradeTickerSettings.ShowTradeTicker = True
        sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
        sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
    End Sub
    Private Sub MnuAuctionMbp_Click()
        mntAuctionMarketByPrice_Click()
    End Sub
#End Region

#Region "Orders, books and summaries"
    Private Sub mntBuy_Click()
        CMBuyOrder(Nothing)
    End Sub
    Private Sub mntSell_Click()
        CMSellOrder(Nothing)
    End Sub
    Private Sub mntBuyFNO_Click()
        BtnBuyFNO_Click()
    End Sub
    Private Sub mntSellFNO_Click()
        BtnSellFNO_Click()
    End Sub
    Private Sub mntBuyFast_Click()
        BtnFastBuy_Click()
    End Sub
    Private Sub mntSellFast_Click()
        BtnFastSell_Click()
    End Sub
    Private Sub mntCreateBasket_Click()
        tsmCreateBasket_Click()
    End Sub
    Private Sub mntPlaceBasketOrder_Click()
        OpenAddBasketOrder(Nothing)
    End Sub
    Private Sub mntAdd6A7A_Click()
        Open6A_7AForm()
    End Sub
    Private Sub Exercisemenuitem_Click()
        OpenExercise(Nothing)
    End Sub
    Private Sub ListExercisemenuitem_Click()
        OpenMenuWindow(Of frmListExercise)()
    End Sub
    Private Sub MarginToolStripMenuItem_Click_1()
        mntRMS_Click()
    End Sub
    Private Sub mntOrdertrades_click()
        OpenMenuWindow(Of frmOrdTrdSummary)()
    End Sub
    Private Sub mntOrderExecution_click()
        OpenMenuWindow(Of frmOrderExecutionSummary)()
    End Sub
    Private Sub mntOFSOrderBulkModification_Click()
        OpenMenuWindow(Of frmOFSBulkOrderModificationBook)()
    End Sub
    Private Sub mntOrderMessage_Click()
        mntOrderTradeMessages_Click()
    End Sub
    ''' <summary>
    ''' Each order matching item opens the auction list of its own exchange.
    ''' </summary>
    Private Sub ZALVITROOrderMatching_Click()
        mntAuctionListZALVITRO_Click()
    End Sub
    Private Sub NSEOrderMatching_Click()
        mntAuctionListNSE_Click()
    End Sub
    Private Sub EGROrderMatching_Click()
        mntAuctionListBSEEGR_Click()
    End Sub
    Private Sub mntMessageLog_click()
        mntMessages_Click()
    End Sub
    Private Sub ManualQuoteEntryToolStripMenuItem_Click()
        mntManualQuoteEntry_Click()
    End Sub
    Private Sub AutoQuoteEntryToolStripMenuItem_Click()
        mntQuoteStrategies_Click()
    End Sub
    Private Sub mntATSAutoOrderSlicing_Click()
        OpenMenuWindow(Of frmOrderSlicing)()
    End Sub
    Private Sub mntArbitragePortfolio_Click()
        mntPortfolio_Click()
    End Sub
    Private Sub mntPorfolioMapping_Click()
        OpenPortfoliomapping(Nothing)
    End Sub
    Private Sub mntOptionsSpanMargins_Click()
        OpenMenuWindow(Of frmSpanMarginReport)()
    End Sub
    Private Sub mntOptionsSummaryMargins_Click()
        mntMarginSummary_Click()
    End Sub
    Private Sub mntTurnOverSummary_Click()
        OpenTurnoverSummary(Nothing)
    End Sub
    Private Sub mntLimitsSummary_Click()
        OpenLimitsSummary(Nothing)
    End Sub
    Private Sub menuMarkToMarket_click()
        mntListMTM_Click()
    End Sub
    Private Sub mnuMyInstitutionalTrades_Click()
        OpenInstitutionalTradeBook(Nothing)
    End Sub
    Private Sub mnuMySLBTrades_Click()
        mntSLBTradeBook_Click()
    End Sub
    ''' <summary>
    ''' The SLB open interest item and the SLB OI data item run the same routine with the same
    ''' argument.
    ''' </summary>
    Private Sub mnuMySLBOI_Click()
        SLBOpenInterest(Nothing)
    End Sub
    Private Sub mnuMySLBMktData_Click()
        SLBMarketData(Nothing)
    End Sub
    Private Sub mnuMySLBOIData_Click()
        SLBOpenInterest(Nothing)
    End Sub
    Private Sub mnuMySLBNewTradeDWD_Click()
        frmDownload_SLBPOS_Data(Nothing)
    End Sub
    Private Sub mnuExchangeReport_Click()
        ExchangeAdminReportKey(Nothing)
    End Sub
    ''' <summary>
    ''' Client, fixed deposit and insurance reports all open the one report center.
    ''' </summary>
    Private Sub mntClientReport_Click()
        OpenReportCenter()
    End Sub
    Private Sub mntFixedDepositReport_Click()
        OpenReportCenter()
    End Sub
    Private Sub InsuranceReportToolStripMenuItem_Click()
        OpenReportCenter()
    End Sub
    ''' <summary>
    ''' Download orders and download trades ask for the same window type, so when one is open the
    ''' other item finds it instead of opening a second.
    ''' </summary>
    Private Sub DownloadOrdersToolStripMenuItem_Click()
        OpenMenuWindow(Of frmDownloadOrders)()
    End Sub
    Private Sub DownloadTradesToolStripMenuItem_Click()
        OpenMenuWindow(Of frmDownloadOrders)()
    End Sub
    Private Sub DownloadMastersToolStripMenuItem_Click()
        mntDownloadServerMW_Click()
    End Sub
    Private Sub DownloadUpdatesToolStripMenuItem_Click()
        UpgradeVersion()
    End Sub
    Private Sub ZALROROSummaryToolStripMenuItem_Click()
        ' Only an existing summary object is shown; when the field is Nothing the click does
        ' nothing, since no object is created here.
        If objZALROROSummaryMain IsNot Nothing Then objZALROROSummaryMain.Show()
    End Sub
    ''' <summary>
    ''' Sync to server runs the same download routine as Download masters.
    ''' </summary>
    Private Sub mntSyncToServer_Click()
        mntDownloadServerMW_Click()
    End Sub
#End Region

#Region "Funds, bank and depository"
    Private Sub DPTransferToolStripMenuItem_Click_2()
        mntDPTransfer_Click()
    End Sub
    ''' <summary>
    ''' This and Maintain DP account both open the DP account routine with Nothing.
    ''' </summary>
    Private Sub OpenDefaultDPWindow()
        OpenDPAccount(Nothing)
    End Sub
    Private Sub UserDepositToolStripMenuItem_Click()
        mntUserDeposit_Click()
    End Sub
    Private Sub DownloadBankTransactionsToolStripMenuItem_Click()
        OpenMenuWindow(Of frmDownloadBankTransaction)()
    End Sub
    Private Sub DownloadDepositTransactionsToolStripMenuItem_Click()
        mntBankTransactionReport_Click()
    End Sub
    Private Sub DownloadUserPayoutTransactionsToolStripMenuItem_Click()
        mntDownloadUserPayoutTransaction_Click()
    End Sub
    Private Sub DownloadDPReleaseToolStripMenuItem_Click()
        OpenDownloadDPRelease(Nothing)
    End Sub
    Private Sub DownloadPaymentReleaseToolStripMenuItem_Click()
        OpenDownloadPaymentRelease(Nothing)
    End Sub
    Private Sub AddDMATAccountNumberToolStripMenuItem_Click()
        OpenAddDMatAccountNumber(Nothing)
    End Sub
    Private Sub AddUserBankDetailsToolStripMenuItem_Click()
        ' The target has an event-handler signature, so it receives a Nothing sender and
        ' EventArgs.Empty.
        tsmUserBankDetails_Click(Nothing, EventArgs.Empty)
    End Sub
    Private Sub MaintainBankAccountToolStripMenuItem_Click()
        OpenBankAccount(Nothing)
    End Sub
    Private Sub MaintainDPAccountToolStripMenuItem_Click()
        OpenDPAccount(Nothing)
    End Sub
    Private Sub TransferFundsToolStripMenuItem_Click()
        OpenMenuWindow(Of frmTransferDeposit)()
    End Sub
    Private Sub mntMutualFund_Click()
        OpenMutualFundPlatForm(Nothing)
    End Sub
    Private Sub mntSIP_Click()
        SIPOrderMF()
    End Sub
    Private Sub mntZALVITROStarMF_Click()
        LoadStarMf()
    End Sub
    Private Sub ELRANIXFundsToolStripMenuItem_Click()
        OpenELRANIXFunds(Nothing)
    End Sub
    Private Sub ELRANIXStocksToolStripMenuItem_Click()
        OpenELRANIXStocks(Nothing)
    End Sub
#End Region

#Region "Administration"
    Private Sub mnuViewClientMaster_Click()
        mntClientMasters_Click()
    End Sub
    Private Sub ViewClientMastersToolStripMenuItem_Click()
        mntClientMasters_Click()
    End Sub
    Private Sub mntusers_Click()
        OpenMenuWindow(Of frmUser)()
    End Sub
    Private Sub mntUserIpAddress_Click()
        mntIPAddress_Click()
    End Sub
    Private Sub mntMargins_Click()
        ContractMargin(Nothing)
    End Sub
    Private Sub mntTradingRights_Click()
        mntListTradingRights_Click()
    End Sub
    Private Sub mntProfiles_Click()
        OpenProfile(Nothing)
    End Sub
    Private Sub mntUserConfigurations_Click()
        Openuserconfig(Nothing)
    End Sub
    Private Sub mntLoginInfo_Click()
        mntListLoginInfo_Click()
    End Sub
    Private Sub mntUserPrefExch_Click()
        OpenMenuWindow(Of frmUserPrefExch)()
    End Sub
    Private Sub mntUserGroupLevel_Click()
        mntUserGroups_Click()
    End Sub
    Private Sub mntRolesAndActions_Click()
        OpenRoles(Nothing)
    End Sub
    Private Sub mntRolesAndUsers_Click()
        OpenRoleUsers(Nothing)
    End Sub
    Private Sub OpenListBlockedMTMUsers()
        ' The window is kept in a field across clicks and rebuilt only when it was never made or
        ' has been disposed, as a closed MDI child is; unlike OpenMenuWindow there is no wait
        ' cursor or error logging here.
        If frmBlockedUser Is Nothing OrElse frmBlockedUser.IsDisposed Then frmBlockedUser = New FrmMTMBlockedUser()
        frmBlockedUser.MdiParent = Me
        ' Show then Activate brings an already open window to the front as well as showing a new
        ' one.
        frmBlockedUser.Show()
        frmBlockedUser.Activate()
    End Sub
    Private Sub mntDownloadClientMasters_Click()
        mntDownloadClientMaster_Click()
    End Sub
#End Region

#Region "Settings, passwords and keys"
    Private Sub KeyMappingToolStripMenuItem_Click()
        OpenFormMasterKeyMap(Nothing)
    End Sub
    Private Sub OpenKeyMap_Click()
        OpenKeyMap(Nothing)
    End Sub
    Private Sub ChangePasswordToolStripMenuItem_Click()
        ' Like the transaction password item below, the handler is called with a Nothing sender
        ' and EventArgs.Empty.
        ChangePWD(Nothing, EventArgs.Empty)
    End Sub
    Private Sub ChangeAuthenticationImageToolStripMenuItem_Click()
        ChangeAuthenticationImage(Nothing)
    End Sub
    Private Sub ChangeTransactionPasswordToolStripMenuItem_Click()
        ChangeTransPWD(Nothing, EventArgs.Empty)
    End Sub
    Private Sub mntSingleSignOn_Click()
        OpenSingleSignOn(Nothing)
    End Sub
#End Region

#Region "Session and window"
    Private Sub GUI001_07_01_Click()
        ' Exit uses AFTER_LOGIN_EXIT, while the disconnect and log-out items pass
        ' AFTER_LOGIN_SHOW_LOGIN with the same other arguments.
        LogOut(LOG_OUT.AFTER_LOGIN_EXIT, String.Empty, True)
    End Sub
    Private Sub GUI001_02_10_Click()
        ' This item locks the terminal directly, while the window-menu item below goes through
        ' mntLockTerminal_Click.
        LockTerminal(True)
    End Sub
    Private Sub winLockTerminal_Click()
        mntLockTerminal_Click()
    End Sub
    Private Sub GUI001_02_14_Click()
        mntReConnect_Click()
    End Sub
    Private Sub mntDisConnect_Click()
        LogOut(LOG_OUT.AFTER_LOGIN_SHOW_LOGIN, String.Empty, True)
    End Sub
    ''' <summary>The ribbon's log-out: back to the login, once the user agrees.</summary>
    Private Sub LogOut()
        ' This parameterless overload only forwards to the three-argument LogOut.
        LogOut(LOG_OUT.AFTER_LOGIN_SHOW_LOGIN, String.Empty, True)
    End Sub
    Private Sub GUI001_10_02_2()
        ' Minimizes the main window itself, not a child window.
        WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' The ribbon shrinks to its tab row or grows to its full height: the menu host takes it.
    ''' </summary>
    Private Sub HideMenu(ByVal Height As Integer)
        ' The ribbon is hosted in ElementHost1, so its visible height is whatever height the host
        ' is given.
        ElementHost1.Height = Height
    End Sub
    ''' <summary>
    ''' The ribbon's window list: activates the open window whose name the item carries.
    ''' </summary>
    Private Sub DoWindowActivate(ByVal lstrWindowName As String, ByVal lstrHeader As String)
        ' Only MDI children are searched, and a match on either the form's Name or its caption is
        ' enough; when no window matches, nothing happens.
        For Each objForm As Form In MdiChildren
            If objForm.Name = lstrWindowName OrElse objForm.Text = lstrHeader Then
                ' A minimized child is restored to Normal first; otherwise it would be activated
                ' but stay minimized.
                If objForm.WindowState = FormWindowState.Minimized Then objForm.WindowState = FormWindowState.Normal
                objForm.Activate()
                ' The loop stops at the first match, so with two windows of the same caption the
                ' earlier one in MdiChildren wins.
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Help, links and information"
    Private Sub mntAbout_Click()
        ShowAbout()
    End Sub
    Private Sub mntNewReleaseChanges_Click()
        ShowNewReleaseChanges()
    End Sub
    Private Sub mntReleaseNote_Click()
        ' The release window is modal with the main window as owner, and Using disposes it once
        ' ShowDialog returns.
        Using frm As New frmCheckNewRelease()
            frm.ShowDialog(Me)
        End Using
    End Sub
    Private Sub mntProductHelp_Click()
        DownloadProductHelp()
    End Sub
    Private Sub ProdHelpMenuFiveDotTwelve_Click()
        ' Despite their names, these two help items open the spread help and the general help
        ' routines.
        mntSpreadHelp_Click()
    End Sub
    Private Sub ProdHelpMenuFiveDotTwoPoint()
        mntHelp_Click()
    End Sub
    Private Sub mntFeedback_Click()
        OpenMenuWindow(Of frmFeedBack)()
    End Sub
    Private Sub mntTellAFriend_Click()
        OpenMenuWindow(Of frmTellAFriend)()
    End Sub
    Private Sub mntNContact_Us_Click()
        OpenMenuWindow(Of frmContactUs)()
    End Sub
    ''' <summary>
    ''' The welcome letter and ICDM items name windows that the program does not hold: the click
    ''' is only logged.
    ''' </summary>
    Private Sub mntWelcomeLetter_Click()
        ' Both items only write a log line; no window opens and the user sees nothing.
        Logger.WriteLog("WelcomeLetter: no window for this command")
    End Sub
    Private Sub mntICDM_Click()
        Logger.WriteLog("ICDM: no window for this command")
    End Sub
    Private Sub mntStatus_Click()
        ' Status and SP status open the same status window type, so the second item reuses an open
        ' one.
        OpenMenuWindow(Of frmStatus)()
    End Sub
    Private Sub SPStatusToolStripMenuItem_Click()
        OpenMenuWindow(Of frmStatus)()
    End Sub
    Private Sub mntCorporateInfo_Click()
        OpenCorporateInformation(Nothing)
    End Sub
    Private Sub mntAddNewLink_Click()
        mntAddUsefulLink_Click()
    End Sub
    ''' <summary>
    ''' A useful link of the ribbon opens its address in the system's browser.
    ''' </summary>
    ''' <summary>An order panel reports its order sent (or its closing): the order entry is hidden.</summary>
    Public Sub HideOrderEntryControl(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' Forwards to the overload that takes a Boolean, always passing True, whatever message or
        ' buy/sell indicator the panel reports.
        HideOrderEntryControl(True)
    End Sub
    ''' <summary>The provider's web site (the About window's link) opens in the system's browser.</summary>
    Public Sub OpenWebSite()
        ' The link name and address come from constants, so this opens the same address every
        ' time.
        DoUsefullMenuClicks(GUI.Constants.WEB_SITE_LINK_NAME, GUI.Constants.WEB_SITE)
    End Sub
    Private Sub DoUsefullMenuClicks(ByVal lstrLinkName As String, ByVal lstrUrlToOpen As String)
        Try
            ' The address is passed straight to Process.Start; if starting fails, the error is
            ' logged under the link name and swallowed.
            Process.Start(lstrUrlToOpen)
        Catch ex As Exception
            Logger.WriteLog("DoUsefullMenuClicks " & lstrLinkName & " : " & ex.Message)
        End Try
    End Sub
    Private Sub RemoveLink_Click()
        ' Remove link only writes a log line and changes nothing.
        Logger.WriteLog("RemoveSelectedLink: no link list to remove from")
    End Sub
#End Region

End Class
