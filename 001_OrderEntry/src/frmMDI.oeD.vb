''' <summary>
''' The main window's menu handlers and openers of the administration, settings, alerts, funds,
''' downloads, baskets, help and links screens: each menu event calls the opener that the program
''' already has for its screen, or opens the screen as those openers do (once, as a child window).
''' </summary>
Partial Class frmMDI

#Region "Openers"

    ''' <summary>
    ''' Shows the screen of type T as a child of this window, or brings the open one to the front.
    ''' </summary>
    Private Function OpenScreen(Of T As {Form, New})() As T
        If IsFormAlreadyOpen(GetType(T), True, False, False) Then Return Nothing
        Dim lfrmScreen As New T
        lfrmScreen.MdiParent = Me
        lfrmScreen.WindowState = FormWindowState.Normal
        lfrmScreen.Show()
        lfrmScreen.Activate()
        Return lfrmScreen
    End Function

    ''' <summary>
    ''' The user's settings; for a market watch's colours the colour settings are what it opens on.
    ''' </summary>
    Public Sub OpenUserSettings(ByVal pobjEvent As KeyEventArgs, ByVal pblnForMWColorSettings As Boolean)
        If IsFormAlreadyOpen(GetType(frmUserSettings), True, False, False) Then Return
        Dim lfrmSettings As New frmUserSettings
        lfrmSettings.IS_OpenedForMWColorSettings = pblnForMWColorSettings
        lfrmSettings.ShowDialog(Me)
    End Sub

    Public Sub OpenIPAddress(ByVal pobjEvent As KeyEventArgs)
        OpenScreen(Of frmListIPAddress)()
    End Sub

    Public Sub OpenListTradingRights(ByVal pobjEvent As KeyEventArgs)
        OpenScreen(Of frmListTradingRights)()
    End Sub

    Public Sub OpenUserDetails(ByVal pobjEvent As KeyEventArgs)
        OpenScreen(Of frmUser)()
    End Sub

    Public Sub OpenUserGroups(ByVal pobjEvent As KeyEventArgs)
        OpenScreen(Of frmSearchGroups)()
    End Sub

    Public Sub OpenUserAlertDetails(ByVal pobjEvent As KeyEventArgs)
        OpenScreen(Of frmListUserAlerts)()
    End Sub

    ''' <summary>A new deposit of an account.</summary>
    Public Sub OpenUserDepositNew(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmDeposit As New frmUserDeposit
        lfrmDeposit.MdiParent = Me
        lfrmDeposit.Show()
    End Sub

    Public Sub OpenUserRiskPreferences()
        OpenScreen(Of frmListRiskPreferences)()
    End Sub

    ''' <summary>The payments book, listing every payment of the user.</summary>
    Public Sub OpenPaymentsList(ByVal pobjEvent As KeyEventArgs)
        Dim lfrmPayments As frmListBankTransactions = OpenScreen(Of frmListBankTransactions)()
        If lfrmPayments IsNot Nothing Then lfrmPayments.OpenPaymentList(pobjEvent)
    End Sub

    ''' <summary>A link added in the useful links dialog joins the links menu.</summary>
    Private Sub AddLinkToURL(ByVal pstrLinkName As String, ByVal pstrUrl As String)
        If ucMenu IsNot Nothing Then ucMenu.AddUsefullLinks(pstrLinkName, pstrUrl)
    End Sub

#End Region

#Region "Menu handlers"

    Private Sub ChangePasswordToolStripMenuItem_Click()
        ChangePWD(Nothing)
    End Sub

    Private Sub ChangeTransactionPasswordToolStripMenuItem_Click()
        ChangeTransPWD(Nothing)
    End Sub

    Private Sub ChangeAuthenticationImageToolStripMenuItem_Click()
        ChangeAuthenticationImage(Nothing)
    End Sub

    Private Sub KeyMappingToolStripMenuItem_Click()
        OpenFormMasterKeyMap(Nothing)
    End Sub

    Private Sub OpenKeyMap_Click()
        OpenKeyMap(Nothing)
    End Sub

    Private Sub mntusers_Click()
        OpenUserDetails(Nothing)
    End Sub

    Private Sub mntTradingRights_Click()
        OpenListTradingRights(Nothing)
    End Sub

    Private Sub mntUserIpAddress_Click()
        OpenIPAddress(Nothing)
    End Sub

    Private Sub mntUserGroupLevel_Click()
        OpenGroupUsers(Nothing)
    End Sub

    Private Sub mntRolesAndActions_Click()
        OpenRoles(Nothing)
    End Sub

    Private Sub mntRolesAndUsers_Click()
        OpenRoleUsers(Nothing)
    End Sub

    Private Sub mntProfiles_Click()
        OpenProfile(Nothing)
    End Sub

    Private Sub mntUserConfigurations_Click()
        Openuserconfig(Nothing)
    End Sub

    Private Sub mntUserPrefExch_Click()
        OpenScreen(Of frmUserPrefExch)()
    End Sub

    Private Sub mntLoginInfo_Click()
        mntListLoginInfo_Click()
    End Sub

    Private Sub mntMargins_Click()
        OpenScreen(Of frmContractMargin)()
    End Sub

    Private Sub UserDepositToolStripMenuItem_Click()
        OpenUserDeposit(Nothing)
    End Sub

    Private Sub TransferFundsToolStripMenuItem_Click()
        OpenScreen(Of frmTransferDeposit)()
    End Sub

    Private Sub DPTransferToolStripMenuItem_Click_2()
        OpenDPTransfer(Nothing)
    End Sub

    Private Sub OpenDefaultDPWindow()
        OpenDPAccount(Nothing)
    End Sub

    Private Sub MaintainBankAccountToolStripMenuItem_Click()
        OpenBankAccount(Nothing)
    End Sub

    Private Sub MaintainDPAccountToolStripMenuItem_Click()
        OpenDPAccount(Nothing)
    End Sub

    Private Sub AddUserBankDetailsToolStripMenuItem_Click()
        OpenUserBankDetails(Nothing)
    End Sub

    Private Sub AddDMATAccountNumberToolStripMenuItem_Click()
        OpenAddDMatAccountNumber(Nothing)
    End Sub

    Private Sub ViewClientMastersToolStripMenuItem_Click()
        OpenClientMasters(Nothing)
    End Sub

    Private Sub mnuViewClientMaster_Click()
        OpenClientMasters(Nothing)
    End Sub

    Private Sub mntDownloadClientMasters_Click()
        OpenDownloadClientMaster(Nothing)
    End Sub

    Private Sub DownloadBankTransactionsToolStripMenuItem_Click()
        OpenScreen(Of frmDownloadBankTransaction)()
    End Sub

    Private Sub DownloadUserPayoutTransactionsToolStripMenuItem_Click()
        OpenDownloadUserPayoutTransaction(Nothing)
    End Sub

    Private Sub DownloadDPReleaseToolStripMenuItem_Click()
        OpenDownloadDPRelease(Nothing)
    End Sub

    Private Sub DownloadPaymentReleaseToolStripMenuItem_Click()
        OpenDownloadPaymentRelease(Nothing)
    End Sub

    Private Sub DownloadOrdersToolStripMenuItem_Click()
        OpenScreen(Of frmDownloadOrders)()
    End Sub

    Private Sub DownloadTradesToolStripMenuItem_Click()
        OpenScreen(Of frmDownloadOrders)()
    End Sub

    Private Sub DownloadMastersToolStripMenuItem_Click()
        DownloadFilesFromFTP()
    End Sub

    Private Sub DownloadUpdatesToolStripMenuItem_Click()
        UpgradeVersion()
    End Sub

    Private Sub mntCreateBasket_Click()
        OpenCreateBasket(Nothing)
    End Sub

    Private Sub mntPlaceBasketOrder_Click()
        OpenAddBasketOrder(Nothing)
    End Sub

    Private Sub mntCorporateInfo_Click()
        OpenCorporateInformation(Nothing)
    End Sub

    Private Sub mntSingleSignOn_Click()
        SingleSignOn()
    End Sub

    Private Sub mntMessageLog_click()
        OpenMessages()
    End Sub

    Private Sub mntFeedback_Click()
        OpenScreen(Of frmFeedBack)()
    End Sub

    Private Sub mntTellAFriend_Click()
        OpenScreen(Of frmTellAFriend)()
    End Sub

    Private Sub mntNContact_Us_Click()
        OpenScreen(Of frmContactUs)()
    End Sub

    Private Sub mntAddNewLink_Click()
        mntAddUsefulLink_Click()
    End Sub

    Private Sub DoUsefullMenuClicks(ByVal pstrLinkName As String, ByVal pstrUrl As String)
        OpenUsefullLinks(pstrLinkName, pstrUrl)
    End Sub

    ''' <summary>A link the links menu dropped ("name|url") is dropped from the saved links too.</summary>
    Private Sub RemoveLink_Click(ByVal pstrLink As String)
        Helpers.SettingsHelp.SaveStringArray(Helpers.SETTINGS_HELP_URL_LIST, pstrLink, False)
    End Sub

    Private Sub ProdHelpMenuFiveDotTwoPoint()
        OpenHelp(Nothing)
    End Sub

    Private Sub ProdHelpMenuFiveDotTwelve_Click()
        OpenSpreadHelp(Nothing)
    End Sub

    Private Sub mntProductHelp_Click()
        DownloadProductHelp()
    End Sub

    Private Sub mntAbout_Click()
        ShowAbout()
    End Sub

    Private Sub mntNewReleaseChanges_Click()
        ShowNewReleaseChanges()
    End Sub

    Private Sub mntReleaseNote_Click()
        ShowNewReleaseChanges()
    End Sub

    Private Sub SPStatusToolStripMenuItem_Click()
        OpenScreen(Of frmStatus)()
    End Sub

    Private Sub mntStatus_Click()
        OpenScreen(Of frmStatus)()
    End Sub

    Private Sub mntZALVITROStarMF_Click()
        LoadStarMf()
    End Sub

    Private Sub mntMutualFund_Click()
        LoadStarMf()
    End Sub

    Private Sub mntSIP_Click()
        SIPOrderMF()
    End Sub

    Private Sub ELRANIXFundsToolStripMenuItem_Click()
        OpenELRANIXFunds(Nothing)
    End Sub

    Private Sub ELRANIXStocksToolStripMenuItem_Click()
        OpenELRANIXStocks(Nothing)
    End Sub

#End Region

End Class
