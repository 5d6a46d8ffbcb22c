' Opens the terminal's child windows for user administration, alert and order messages, reports,
' contract searches, warehouse and exercise entry; tracks user idle time to lock the terminal or
' log out; and rate-limits manual server reconnects. Most openers follow one pattern: an
' IsFormAlreadyOpen guard, an optional Owner of gobjMDI when gblnAllowFormsAsMdiDialog is on, an
' MdiParent, and Show. The keyboard, mouse and MDI-activation overrides all call SetLastTime,
' which moves dtLastTime forward. LockTerminal compares dtLastTime with the lock and auto-logout
' timeouts. ReConnectServer disables the menu's reconnect item and starts mobjReConnectTimer,
' whose tick enables the item again and releases the timer.
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports GUI.cmpForm
Imports GUI
Imports CommonDialog
Imports Constants.General
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Search
Imports Infrastructure

Imports Vs2010Renderers.MenuStripRenderer
Imports System.Threading
Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lock dialog currently on screen. A new one is made for each lock, and the auto-logout
    ''' branch of LockTerminal closes it through CloseExpilitly.
    ''' </summary>
    Dim objfrmLockTerminal As frmLockTerminal
    ''' <summary>
    ''' Set to True by ReConnectServer when gblnIsReconnectMultiLegTWS is on, in place of stopping
    ''' gobjTimer.
    ''' </summary>
    Public mblnReconnect As Boolean
    ''' <summary>
    ''' Menu control whose reconnect item ReConnectServer disables and ReconnectTimer_Tick enables
    ''' again. Both skip it while it is Nothing.
    ''' </summary>
    Friend objMyMenuUserControl As WPFMyMenuUserControl.UserControl1

    ''' <summary>
    ''' The key event is not read. The whole method does nothing unless gblnAllowEmployeeUsers is
    ''' True.
    ''' </summary>
    Public Sub OpenEmployeeUsers(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If gblnAllowEmployeeUsers = False Then
        Else
            ' When a frmEmployeeUsers is already open, the method returns at once, so no second
            ' instance is created.
            If IsFormAlreadyOpen(GetType(frmEmployeeUsers), True, False, False) Then
                Exit Sub
            End If
            Dim frm As frmEmployeeUsers
            frm = New frmEmployeeUsers
            ' The Owner is set only when forms act as MDI dialogs, and only if none was set yet.
            ' The other openers in this class repeat this step.
            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If
            frm.MdiParent = Me
            ' Any exception from ShowChildForm is swallowed, so frm.Show below still runs even if
            ' that call fails.
            Try
                ShowChildForm(frm, 8.25D)
            Catch ex As Exception


            End Try

            frm.Show()
        End If


    End Sub


    ''' <summary>
    ''' Modal: control returns here only after the About form is closed.
    ''' </summary>
    Private Sub ShowAbout()
        Dim frm As New frmAbout
        frm.ShowDialog()
    End Sub


    Private Sub ShowNewReleaseChanges()
        Dim frmInstance As New frmNewReleaseChanges
        frmInstance.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reuses the single objfrmUserAlertMessages instance, creating it on first use. The tab strip
    ''' that has focus picks which message view it opens with.
    ''' </summary>
    Public Sub OpenAdminUserAlertMessages(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Try
            Dim blnExch As Boolean
            Dim blnOrder As Boolean
            Dim blnAdmin As Boolean
            Dim blnAll As Boolean
            Dim blnExchange As Boolean
            ' The tab choice applies only when the current call stack text contains
            ' "partExchangeMessage". Focus returns True when the control accepts focus, so the
            ' first tab strip in this order that accepts it sets its flag.
            Dim st As New StackTrace
            If st.ToString.Contains("partExchangeMessage") Then
                If Me.boltTabStrip_Message_Modification.Focus Then
                    blnExch = True
                ElseIf Me.boltTabStrip_Message_Order.Focus Then
                    blnOrder = True
                ElseIf Me.boltTabStrip_Message_Admin.Focus Then
                    blnAdmin = True
                ElseIf Me.boltTabStrip_Message_All.Focus Then
                    blnAll = True
                ElseIf Me.boltTabStrip_Message_Exch.Focus Then
                    blnExchange = True
                End If
            End If
            ' Existing-window path: restore it if minimized, refresh its details and login info,
            ' pick the view, then refresh and activate it.
            If Not objfrmUserAlertMessages Is Nothing Then
                If gblnAllowFormsAsMdiDialog = True Then
                    If objfrmUserAlertMessages.Owner Is Nothing Then
                        objfrmUserAlertMessages.Owner = gobjMDI
                    End If
                End If
                If objfrmUserAlertMessages.WindowState = FormWindowState.Minimized Then
                    objfrmUserAlertMessages.WindowState = FormWindowState.Normal
                    objfrmUserAlertMessages.FormBorderStyle = FormBorderStyle.Sizable
                End If
                objfrmUserAlertMessages.SetFormDetails()
                objfrmUserAlertMessages.Show()
                objfrmUserAlertMessages.Invalidate()
                objfrmUserAlertMessages.setLoginDetails()
                ' Each view also needs Focus to succeed again on the same tab strip. Otherwise the
                ' general message view is used, as it is when no flag was set.
                If Me.boltTabStrip_Message_Modification.Focus AndAlso blnExch = True Then
                    objfrmUserAlertMessages.setFormForExchNewsMessages()
                ElseIf Me.boltTabStrip_Message_Order.Focus AndAlso blnOrder = True Then
                    objfrmUserAlertMessages.setFormForOrderTradeMessages()
                ElseIf Me.boltTabStrip_Message_Admin.Focus AndAlso blnAdmin = True Then
                    objfrmUserAlertMessages.setFormForAdminMessages()
                ElseIf Me.boltTabStrip_Message_All.Focus AndAlso blnAll = True Then
                    objfrmUserAlertMessages.setFormForAllMessages()
                ElseIf Me.boltTabStrip_Message_Exch.Focus AndAlso blnExchange = True Then
                    objfrmUserAlertMessages.setFormForExchangeMessages()
                Else
                    objfrmUserAlertMessages.setFormForMessages()
                End If
                objfrmUserAlertMessages.RefreshForm()
                objfrmUserAlertMessages.Activate()
            Else
                ' New-window path. It picks the view from the flags alone, without a second Focus
                ' check, and does not call Activate.
                objfrmUserAlertMessages = New frmUserAlertMessages
                If gblnAllowFormsAsMdiDialog = True Then
                    If objfrmUserAlertMessages.Owner Is Nothing Then
                        objfrmUserAlertMessages.Owner = gobjMDI
                    End If
                End If
                objfrmUserAlertMessages.SetFormDetails()
                objfrmUserAlertMessages.Visible = True
                If objfrmUserAlertMessages.WindowState = FormWindowState.Minimized Then
                    objfrmUserAlertMessages.WindowState = FormWindowState.Normal
                    objfrmUserAlertMessages.FormBorderStyle = FormBorderStyle.Sizable
                End If
                ' An exception from Show is ignored here so that the view setup below still runs.
                Try
                    objfrmUserAlertMessages.Show()
                Catch ex As Exception

                End Try

                If blnExch = True Then
                    objfrmUserAlertMessages.setFormForExchNewsMessages()
                ElseIf blnOrder = True Then
                    objfrmUserAlertMessages.setFormForOrderTradeMessages()
                ElseIf blnAdmin = True Then
                    objfrmUserAlertMessages.setFormForAdminMessages()
                ElseIf blnAll = True Then
                    objfrmUserAlertMessages.setFormForAllMessages()
                ElseIf blnExchange = True Then
                    objfrmUserAlertMessages.setFormForExchangeMessages()
                Else
                    objfrmUserAlertMessages.setFormForMessages()
                End If
                objfrmUserAlertMessages.RefreshForm()
            End If
        Catch ex As Exception
            ' Both the message and the stack trace are logged. The exception is not passed on to
            ' the caller.
            Logger.WriteLog("OpenAdminUserAlertMessages : " & ex.Message)
            Logger.WriteLog("OpenAdminUserAlertMessages : " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one frmMarketAlerts for the life of this form and creates it only while the field is
    ''' Nothing. Each call forces it to Normal state, then shows and activates it.
    ''' </summary>
    Private Sub OpenMarketAlerts(ByVal e As System.Windows.Forms.KeyEventArgs)
        If objfrmMarketAlerts Is Nothing Then
            objfrmMarketAlerts = New frmMarketAlerts
        End If
        If gblnAllowFormsAsMdiDialog = True Then
            If objfrmMarketAlerts.Owner Is Nothing Then
                objfrmMarketAlerts.Owner = gobjMDI
            End If
        End If
        objfrmMarketAlerts.MdiParent = Me
        objfrmMarketAlerts.WindowState = FormWindowState.Normal

        objfrmMarketAlerts.Visible = True
        objfrmMarketAlerts.Show()
        objfrmMarketAlerts.Activate()
        ' The sizable border is set after the form has been shown, so it applies whether the form
        ' is new or reused.
        objfrmMarketAlerts.FormBorderStyle = FormBorderStyle.Sizable
    End Sub

    Private Sub OpenRoles(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmUserRoles), True, False, False) Then
            Exit Sub
        Else
            Dim frm As New frmUserRoles

            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If

            frm.MdiParent = Me
            frm.Show()

        End If
    End Sub

    Private Sub OpenRoleUsers(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmRoleUsers), True, False, False) Then
            Exit Sub
        Else
            Dim frm As New frmRoleUsers
            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If
            frm.MdiParent = Me
            frm.Show()

        End If
    End Sub

    ''' <summary>
    ''' Unlike the roles forms, no MdiParent is set, so the profile opens as a top-level window.
    ''' </summary>
    Private Sub OpenProfile(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmProfile), True, False, False) Then
            Exit Sub
        Else
            Dim frm As New frmProfile
            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If
            frm.Show()

        End If
    End Sub

    ''' <summary>
    ''' Passes no explicit flag, so a tick locks only when a timeout has passed.
    ''' </summary>
    Private Sub objfrmLockTerminalTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LockTerminal()
    End Sub

    ''' <summary>
    ''' Assigned False in ReConnectServer and read nowhere in this class.
    ''' </summary>
    Private lblnAutoReconnect As Boolean
    ''' <summary>
    ''' Time of the last automatic reconnect, used to space automatic reconnects at least 30 minutes
    ''' apart.
    ''' </summary>
    Private ldtLastReconnectTime As DateTime
    ''' <summary>
    ''' Lives for one RECONNECT_DISABLE_TIME period after each ReConnectServer call and is Nothing
    ''' in between.
    ''' </summary>
    Private WithEvents mobjReConnectTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Shared by every frmMDI instance. While it is True, the menu's reconnect item is left
    ''' untouched. This class only reads it.
    ''' </summary>
    Private Shared lblnReConnectSharedTimer As Boolean
    Private Sub objReConnectTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 30 * 60 = 1800 seconds. For example, a last reconnect at 10:00:00 allows the next
        ' automatic one from 10:30:00, and only once the login is done.
        If DateDiff(DateInterval.Second, ldtLastReconnectTime, Now) >= 30 * 60 Then
            If blnIsLoginDone = True Then
                ' The timer is stopped during ReConnectServer and restarted after it, so a slow
                ' reconnect cannot overlap with another tick.
                objReConnectTimer.Stop()
                ldtLastReconnectTime = Now
                ReConnectServer(Nothing)
                objReConnectTimer.Start()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Locks when the idle time reaches glngLockTerminalTimeout, which is in milliseconds and
    ''' divided by 1000 (300000 gives 300 seconds), or when pblnLockExplicitly is set, provided no
    ''' lock form is already up. Otherwise it logs out once the idle time reaches
    ''' glngAutoLogoutTimeout.
    ''' </summary>
    Public Sub LockTerminal(Optional pblnLockExplicitly As Boolean = False)
        If (DateDiff(DateInterval.Second, dtLastTime, Date.Now) >= glngLockTerminalTimeout / 1000 Or pblnLockExplicitly) AndAlso gblnIsLockForm = False Then
            ' With order entry or order confirmation open, no lock happens unless
            ' gblnLockOverOrderEntry allows it. This exit comes before gblnIsLockForm is set, so a
            ' later call can lock.
            If (gblnIsOrderEntryOpen OrElse gblnIsOrderConfirmOpen) AndAlso gblnLockOverOrderEntry = False Then
                Exit Sub
            End If
            ' Set before the modal dialog opens, so calls made while it is up skip the lock branch
            ' and can only reach the auto-logout branch.
            gblnIsLockForm = True
            If Not objfrmLockTerminal Is Nothing Then
                objfrmLockTerminal = Nothing
            End If
            objfrmLockTerminal = New frmLockTerminal
            ' A lock for reconnect leaves the main window as it is. Any other lock minimizes it
            ' and sends the MW and MBP close message first.
            If gblnIsLockforReconnect Then
            Else
                gobjMDI.ToggleWindowState(FormWindowState.Minimized)
                gobjMDI.SendMWAndMBPCloseMessage()

            End If
            ' ShowDialog blocks until the lock form closes, but the dialog's message loop still
            ' lets Windows Forms timer ticks call this method again.
            Dim vnResult As DialogResult = objfrmLockTerminal.ShowDialog(Me)
            If vnResult = Windows.Forms.DialogResult.OK Then
                ' After unlocking, the idle clock is reset and its timer restarted, so the next
                ' lock counts from the unlock.
                objLastTimeTimer.Stop()
                dtLastTime = Now
                objLastTimeTimer.Start()
                gblnIsLockForm = False
                Dim blnLoginstatus As Boolean = True
                ' With no login form instance, the status is taken as True. With one, its
                ' LoginDone result decides whether the window is restored.
                If Not gfrmLoginInstance Is Nothing Then
                    blnLoginstatus = gfrmLoginInstance.LoginDone
                End If
                If blnLoginstatus = True Then 'To avoid error for wrong password
                    If gblnIsLockRestoreNeeded = False Then
                        If gblnIsLockforReconnect Then
                        Else
                            gobjMDI.ToggleWindowState(FormWindowState.Normal)
                        End If
                    End If
                End If

            ElseIf vnResult = Windows.Forms.DialogResult.Abort Then

            End If

        ElseIf DateDiff(DateInterval.Second, dtLastTime, Date.Now) >= glngAutoLogoutTimeout / 1000 Then
            If Not objfrmLockTerminal Is Nothing Then
                objfrmLockTerminal.CloseExpilitly()
            End If
            objLastTimeTimer.Stop()
            gblnIsLockForm = False
            LogOut(3, "", False)
        End If


    End Sub

    ''' <summary>
    ''' Both arguments are ignored. dtLastTime moves only while objLastTimeTimer exists and is
    ''' enabled, and every path returns True, so callers cannot tell whether it moved.
    ''' </summary>
    Public Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean
        If Not objLastTimeTimer Is Nothing Then
            If objLastTimeTimer.Enabled = True Then
                dtLastTime = Now
                Return True
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Switching between MDI child windows counts as user activity.
    ''' </summary>
    Protected Overrides Sub OnMdiChildActivate(ByVal e As System.EventArgs)
        SetLastTime()
        MyBase.OnMdiChildActivate(e)
    End Sub

    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        ' Each message in the first two Case lines counts as activity. The last three are matched
        ' but do nothing, and every message then goes on to MyBase.DefWndProc.
        Select Case m.Msg
            Case &H200, &H201, &H203, &H204, &H206, &H207, &H209
                SetLastTime()
            Case &H210
                SetLastTime()
            Case &H202
            Case &H205
            Case &H208
        End Select
        MyBase.DefWndProc(m)
    End Sub
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Dialog keys such as Tab, arrows, Enter and Esc count as activity before normal handling.
        SetLastTime()

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        SetLastTime()
        ' Keys.Back (8) Or Keys.LButton (1) gives 9, the value of Keys.Tab, so this matches
        ' Ctrl+Tab. When a chat form is active, that chord toggles the chat form and is consumed.
        If keyData = (Keys.Control Or Keys.Back Or Keys.LButton) Then
            If IsChatFormActive(False) = False Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            Else
                ToggleChatForm(False)
                Return True
            End If

        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#Region "Recursive Stuff"
    Private Sub OnReconnectTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OnReconnect(Nothing)
    End Sub


    ''' <summary>
    ''' The key event is not read. It opens one frmListExercise, with a title chosen by whether the
    ''' NCDEX exchange is valid.
    ''' </summary>
    Private Sub OnReconnect(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmListExercise), True, False, False) Then
            Exit Sub
        Else
            Dim frm As New frmListExercise
            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If
            ' A valid NCDEX exchange gives the list-exercise title. Otherwise the form gets the
            ' underlying and maturity report title.
            If objIntegratedSecurities.IsValidExchange(EX_NCDEX_VALUE) Then
                frm.MyText = ListExercisePeriod
            Else
                frm.MyText = UnderlyingAndMaturityMonthDayReportWithER
            End If

            frm.MdiParent = Me
            frm.Show()
        End If

    End Sub


#End Region


    ''' <summary>
    ''' The key event is not read. The body is wrapped in a Try, so failures are only logged and
    ''' never reach the caller.
    ''' </summary>
    Public Sub ReConnectServer(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Try
            lblnAutoReconnect = False
            ' A timer left from an earlier call is stopped and disposed before it is replaced, so
            ' only the newest timer can enable the reconnect item again.
            If Not mobjReConnectTimer Is Nothing Then
                mobjReConnectTimer.Stop()
                mobjReConnectTimer.Dispose()
            End If
            mobjReConnectTimer = New System.Windows.Forms.Timer
            mobjReConnectTimer.Interval = RECONNECT_DISABLE_TIME
            AddHandler mobjReConnectTimer.Tick, AddressOf ReconnectTimer_Tick
            If lblnReConnectSharedTimer = False AndAlso objMyMenuUserControl IsNot Nothing Then
                Call objMyMenuUserControl.EnableDisableReconnect(False)
            End If
            ' Without multi-leg reconnect, gobjTimer is told to stop and the reference is dropped.
            ' A failure while stopping it is logged and does not stop the rest of the reconnect.
            If gblnIsReconnectMultiLegTWS = False Then
                If Not gobjTimer Is Nothing Then
                    Try
                        gobjTimer.stop = True
                    Catch ex As Exception
                        Logger.WriteLog("ReConnectServer Timer : " & ex.Message)
                    End Try
                    gobjTimer = Nothing
                End If
            Else
                mblnReconnect = True
            End If

            mobjReConnectTimer.Start()
            ' The MBP window is closed only when it is enabled and its price thread exists.
            If gblnShowMBPWindow = True Then
                If Not gobjOrderTickerPriceThread Is Nothing Then
                    Logger.WriteLog("Calling Exit from Reconnection")
                    ExitMBPWindow()

                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("ReConnectServer : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per ReConnectServer call. It enables the reconnect item again, then stops,
    ''' disposes and clears its own timer so it does not fire again.
    ''' </summary>
    Private Sub ReconnectTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lblnReConnectSharedTimer = False AndAlso objMyMenuUserControl IsNot Nothing Then
            Call objMyMenuUserControl.EnableDisableReconnect(True)
        End If
        If Not mobjReConnectTimer Is Nothing Then
            mobjReConnectTimer.Stop()
            mobjReConnectTimer.Dispose()
            mobjReConnectTimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' When reports do not open in tabs, it allows one MDI child instance and sets IS_OpenInTab.
    ''' When they do, each call makes a new form without an MdiParent and leaves IS_OpenInTab unset.
    ''' </summary>
    Private Sub OpenContractBalancedInfo(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim frm As frmReportHistory
        If gblnOpenReportsInTabs = False Then
            If IsFormAlreadyOpen(GetType(frmReportHistory), True, False, False) Then
                Exit Sub
            Else
                frm = New frmReportHistory
                frm.MdiParent = Me

                frm.IS_OpenInTab = True
            End If
        Else
            frm = New frmReportHistory
        End If

        If frm.IsDisposed = False Then
            frm.Show()
        End If

        ' OpenReport runs even when the form was disposed and therefore not shown.
        frm.OpenReport()
    End Sub


    Private Sub OpenPayOut(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim frm As frmReportPayOut
        If gblnOpenReportsInTabs = False Then
            If IsFormAlreadyOpen(GetType(frmReportPayOut), True, False, False) Then
                Exit Sub
            Else
                frm = New frmReportPayOut()
                frm.MdiParent = Me

                frm.IS_OpenInTab = True
            End If
        Else
            frm = New frmReportPayOut
        End If
        If frm.IsDisposed = False Then
            frm.Show()
        End If

        frm.OpenReport()
    End Sub
    ''' <summary>
    ''' Same flow as OpenPayOut: OpenReport is called after the IsDisposed check, not inside it.
    ''' </summary>
    Private Sub OpenELRANIXFunds(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim frm As frmELRANIXFunds
        If gblnOpenReportsInTabs = False Then
            If IsFormAlreadyOpen(GetType(frmELRANIXFunds), True, False, False) Then
                Exit Sub
            Else
                frm = New frmELRANIXFunds
                frm.MdiParent = Me
                frm.IS_OpenInTab = True
            End If
        Else
            frm = New frmELRANIXFunds
        End If

        If frm.IsDisposed = False Then
            frm.Show()
        End If

        frm.OpenReport()
    End Sub

    Private Sub OpenELRANIXStocks(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try


            Dim frm As frmELRANIXStocks
            If gblnOpenReportsInTabs = False Then
                If IsFormAlreadyOpen(GetType(frmELRANIXStocks), True, False, False) Then
                    Exit Sub
                Else
                    frm = New frmELRANIXStocks
                    frm.MdiParent = Me
                    frm.IS_OpenInTab = True
                End If
            Else
                frm = New frmELRANIXStocks
            End If

            ' Unlike the other report openers, OpenReport runs here only when the form was not
            ' disposed. Any exception ends the call and is written to the log.
            If frm.IsDisposed = False Then
                frm.Show()
                frm.OpenReport()
            End If
        Catch ex As Exception
            Logger.WriteLog("OpenELRANIXStocks : " & ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' When a search is already open, the open instance is fetched and its search panel reset
    ''' instead of creating another. New instances are not linked to the market watch and get no
    ''' MdiParent.
    ''' </summary>
    Private Sub OpenContractNCDEX(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(Search.frmContractNCDEX), True, False, False) Then
            Dim tscontractncdex As Search.frmContractNCDEX
            tscontractncdex = PopUpFormObject(GetType(Search.frmContractNCDEX))
            tscontractncdex.ResetSearchPanel()
        Else
            Dim tscontractncdex As New Search.frmContractNCDEX
            tscontractncdex.IS_MWLinked = False
            If gblnAllowFormsAsMdiDialog = True Then
                If tscontractncdex.Owner Is Nothing Then
                    tscontractncdex.Owner = gobjMDI
                End If
            End If

            tscontractncdex.Show()
        End If
    End Sub

    Private Sub OpenContractNMCE(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Unlike OpenContractNCDEX, this check passes True as the fourth argument.
        If IsFormAlreadyOpen(GetType(Search.frmContractNMCE), True, False, True) Then
            Dim tscontractnmce As Search.frmContractNMCE
            tscontractnmce = PopUpFormObject(GetType(Search.frmContractNMCE))
            tscontractnmce.ResetSearchPanel()
        Else
            Dim tscontractnmce As New Search.frmContractNMCE
            tscontractnmce.IS_MWLinked = False
            If gblnAllowFormsAsMdiDialog = True Then
                If tscontractnmce.Owner Is Nothing Then
                    tscontractnmce.Owner = gobjMDI
                End If
            End If
            tscontractnmce.Show()
        End If
    End Sub

    ''' <summary>
    ''' Starts the program named by ChromeExecName with SpotRateURL as its argument. Dispose only
    ''' frees this Process object and leaves the started program running. A failure to start is not
    ''' caught and goes to the caller.
    ''' </summary>
    Private Shared Sub OpenMCXNCDEXSpotRates(ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim p As New Process()
        Dim procStartInfo As New ProcessStartInfo()
        procStartInfo.Arguments = SpotRateURL
        procStartInfo.FileName = ChromeExecName
        p.StartInfo = procStartInfo
        p.Start()
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the other contract searches, except that a new instance becomes an MDI child of this
    ''' form.
    ''' </summary>
    Private Sub OpenContractMCX(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(Search.frmContractMCX), True, False, True) Then
            Dim tscontractmcx As Search.frmContractMCX
            tscontractmcx = PopUpFormObject(GetType(Search.frmContractMCX))
            tscontractmcx.ResetSearchPanel()
        Else
            Dim tscontractmcx As New Search.frmContractMCX

            tscontractmcx.IS_MWLinked = False
            If gblnAllowFormsAsMdiDialog = True Then
                If tscontractmcx.Owner Is Nothing Then
                    tscontractmcx.Owner = gobjMDI
                End If
            End If

            tscontractmcx.MdiParent = Me
            tscontractmcx.Show()
        End If
    End Sub
    Private Sub OpenContractMCXCurrency(ByVal e As System.Windows.Forms.KeyEventArgs)

        If IsFormAlreadyOpen(GetType(Search.frmContractMCXCurrency), True, False, True) Then
            Dim tscontractmcx As Search.frmContractMCXCurrency
            tscontractmcx = PopUpFormObject(GetType(Search.frmContractMCXCurrency))
            tscontractmcx.ResetSearchPanel()
        Else
            Dim tscontractmcx As New Search.frmContractMCXCurrency

            tscontractmcx.IS_MWLinked = False
            If gblnAllowFormsAsMdiDialog = True Then
                If tscontractmcx.Owner Is Nothing Then
                    tscontractmcx.Owner = gobjMDI
                End If
            End If

            tscontractmcx.Show()

        End If

    End Sub

    Private Sub OpenContractDGCX(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(Search.frmContractDGCX), True, False, True) Then
            Dim tscontractmcx As Search.frmContractDGCX
            tscontractmcx = PopUpFormObject(GetType(Search.frmContractDGCX))
            tscontractmcx.ResetSearchPanel()
        Else
            Dim tscontractmcx As New Search.frmContractDGCX

            tscontractmcx.IS_MWLinked = False
            If gblnAllowFormsAsMdiDialog = True Then
                If tscontractmcx.Owner Is Nothing Then
                    tscontractmcx.Owner = gobjMDI
                End If
            End If
            tscontractmcx.Show()
        End If
    End Sub
    Private Sub OpenExercise(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The scrip exercised is the one chosen in the active market watch, as order entry takes
        ' it (token, exchange, market): its instrument type, token and segment.
        Dim larrKey As String() = System.Text.RegularExpressions.Regex.Split(If(If(SelectedScripKeys(), New String() {}).FirstOrDefault(), String.Empty), "[^0-9A-Za-z]+")
        Dim lobjScrip As Object = Nothing
        If larrKey.Length >= 3 AndAlso IsNumeric(larrKey(0)) Then lobjScrip = gobjBusinessLogic.ScriptDetails.GetScriptByToken(CInt(larrKey(1)), CLng(larrKey(0)), CInt(larrKey(2)))
        g_strSegment = If(lobjScrip Is Nothing, String.Empty, If(lobjScrip.InstrumentName, String.Empty))
        g_dblToken = If(lobjScrip Is Nothing, 0, lobjScrip.Token)
        ' The segment comes from the instrument name and symbol. An equity segment is refused with
        ' a warning.
        intSgt = If(lobjScrip Is Nothing, 0, Utilities.UtilitiesHelper.UtilityEMS.GetSegment(g_strSegment, lobjScrip.Symbol))
        If intSgt = SGT_EQUITY_VALUE Then
            MyMessage.Show(ExerciseInvalid, strAppName, Me.Text, CustomDialogIcons.CDIWarning)
        Else
            ' The instrument name must equal one of the NCDEX instrument types. Its prefix then
            ' selects exercise or delivery, and any other prefix returns without a message.
            If IsExercisesForNCDEX(g_strSegment) Then
                Dim StrAction As String
                If g_strSegment.StartsWith(FOR_EXERCISE_CODE) Then
                    StrAction = ORDER_TYPE_EXERCISE
                ElseIf g_strSegment.StartsWith(FOR_DELIVERY_CODE) Then
                    StrAction = ORDER_TYPE_DELIVERY
                Else
                    Exit Sub
                End If
                ' An open exercise form is closed so that the new one starts with this scrip's
                ' status and token.
                Dim frm As frmExerciseNCDEX = PopUpFormObject(GetType(frmExerciseNCDEX))
                If Not frm Is Nothing Then
                    frm.Close()
                    frm = Nothing
                End If
                Me.Cursor = Cursors.WaitCursor
                frm = New frmExerciseNCDEX
                If gblnAllowFormsAsMdiDialog = True Then
                    If frm.Owner Is Nothing Then
                        frm.Owner = gobjMDI
                    End If
                End If

                frm.Status = StrAction
                frm.Token = g_dblToken
                frm.MdiParent = Me
                frm.Show()

                Me.Cursor = Cursors.Default
            Else
                MyMessage.Show(ExerciseInvalid, strAppName, Me.Text, CustomDialogIcons.CDIWarning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear, case-sensitive search. It returns True on the first exact match against an element's
    ''' ToString and False when nothing matches or the array is empty.
    ''' </summary>
    Private Shared Function IsExercises(ByVal pstrExerciseDeriveVal As String) As Boolean
        Dim k As Integer = 0
        Dim lblnexercise As Boolean = False
        For k = 0 To NSE_INSTRUMENT_TYPES.Length - 1
            If pstrExerciseDeriveVal.Equals(NSE_INSTRUMENT_TYPES(k).ToString) Then
                lblnexercise = True
                Exit For
            Else
                lblnexercise = False
            End If
        Next
        Return lblnexercise

    End Function
    ''' <summary>
    ''' Same search as IsExercises, run over NCDEX_INSTRUMENT_TYPES.
    ''' </summary>
    Private Shared Function IsExercisesForNCDEX(ByVal pstrExerciseDeriveVal As String) As Boolean
        Dim k As Integer = 0
        Dim lblnexercise As Boolean = False
        For k = 0 To NCDEX_INSTRUMENT_TYPES.Length - 1
            If pstrExerciseDeriveVal.Equals(NCDEX_INSTRUMENT_TYPES(k).ToString) Then
                lblnexercise = True
                Exit For
            Else
                lblnexercise = False
            End If
        Next
        Return lblnexercise

    End Function
    Private Sub OpenWareHouse(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmWareHouseNCDEX), True, False, False) Then
            Exit Sub
        Else
            Dim frm As New frmWareHouseNCDEX
            If gblnAllowFormsAsMdiDialog = True Then
                If frm.Owner Is Nothing Then
                    frm.Owner = gobjMDI
                End If
            End If
            frm.MdiParent = Me
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Reuses the single objListOrderTradeMessages instance. A minimized window is restored at a
    ''' fixed size and position, then brought to front and activated.
    ''' </summary>
    Public Sub OpenOrderTradeMessages(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Try
            If Not objListOrderTradeMessages Is Nothing Then
                objListOrderTradeMessages.Show()
                If objListOrderTradeMessages.WindowState = FormWindowState.Minimized Then
                    objListOrderTradeMessages.FormBorderStyle = FormBorderStyle.Sizable
                    objListOrderTradeMessages.WindowState = FormWindowState.Normal
                    objListOrderTradeMessages.Size = New Size(882, 416) 'For resolving size problem
                    objListOrderTradeMessages.Location = New Point(256, 195)
                End If
                If objListOrderTradeMessages.Visible = False Then
                    ' Form.Opacity takes values from 0 to 1 and treats larger values as 1, so 100
                    ' makes the form fully opaque.
                    objListOrderTradeMessages.Opacity = 100
                    objListOrderTradeMessages.Visible = True
                    objListOrderTradeMessages.BringToFront()
                    objListOrderTradeMessages.Activate()
                Else
                    objListOrderTradeMessages.Opacity = 100
                    objListOrderTradeMessages.BringToFront()
                    objListOrderTradeMessages.Activate()
                End If
                objListOrderTradeMessages.Visible = True
            Else
                ' New-instance path: details are set before it becomes visible, and Show below is
                ' called for both paths with any exception ignored.
                objListOrderTradeMessages = New frmListOrderTradeMessages
                If gblnAllowFormsAsMdiDialog = True Then
                    If objListOrderTradeMessages.Owner Is Nothing Then
                        objListOrderTradeMessages.Owner = gobjMDI
                    End If
                End If
                objListOrderTradeMessages.SetFormDetails()
                objListOrderTradeMessages.Visible = True
            End If
            Try
                objListOrderTradeMessages.Show()
            Catch ex As Exception

            End Try

            objListOrderTradeMessages.dgdMsgs.Focus() 'Focus on grid when message received
        Catch ex As Exception
            Logger.WriteLog("OpenOrderTradeMessages : " & ex.Message)
        End Try
    End Sub


End Class
