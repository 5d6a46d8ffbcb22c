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

#End Region

#Region "Menu handlers"

    ''' <summary>A link the links menu dropped ("name|url") is dropped from the saved links too.</summary>
    Private Sub RemoveLink_Click(ByVal pstrLink As String)
        Helpers.SettingsHelp.SaveStringArray(Helpers.SETTINGS_HELP_URL_LIST, pstrLink, False)
    End Sub

#End Region

End Class
