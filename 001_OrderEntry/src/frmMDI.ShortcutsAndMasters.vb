' Opens the main window's child windows and tools from shortcut and menu handlers, and drives the
' masters download and the database connections that follow it. Most openers share one pattern:
' outside IE mode, IsFormAlreadyOpen blocks a second tab of the same type and the new form becomes
' an MDI tab, while in IE mode a free-standing form is created on every call. Single-instance
' windows are looked up in mdictFormNameToFormInstance, which OpenAllFormAfterMarketWatchLoad
' fills with hidden list windows, and market watches are collected in MarketWatchinstance, which
' the resize handler walks. The FTP download reports through ShowDownLoadStatus and
' ShowSatusOfDownload, which set the MastersDownloadInprocess flags. CheckIfMastersDownloaded then
' either runs AfterMasterDownload directly or starts a thread running CheckConnectionForSqlite,
' which polls until the masters connect.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports GUI
Imports ZALRORO
Imports MainScreen.Connection
Imports Utilities
Imports BroadcastHelper
Imports SocketConnection
Imports HTTPRequestHelper
Imports Ticker
Imports WPFMyMenuUserControl
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>The ribbon menu of the window (the designer's UserControl11); Nothing where WPF cannot run.</summary>
    Friend ReadOnly Property wpfMenu As WPFMyMenuUserControl.UserControl1
        Get
            Return UserControl11
        End Get
    End Property
    ''' <summary>
    ''' Process id of the PDF viewer started by OpenSpreadHelp; 0 means no viewer is being tracked.
    ''' </summary>
    Private pidDefaultSPReport As Integer
    ''' <summary>
    ''' Start time of the process in pidDefaultSPReport; it is compared before killing so that a
    ''' reused process id is never mistaken for the viewer. It is set to DateTime.MinValue when the
    ''' time cannot be read.
    ''' </summary>
    Private mdtDefaultSPReportStartTime As DateTime
    ''' <summary>
    ''' When False, CheckIfMastersDownloaded returns before any post-download connection work.
    ''' </summary>
    Private blnIsLogin As Boolean





    ''' <summary>
    ''' Handles the key bindings for the Short Cuts of the Corporate Info
    ''' </summary>
    ''' <param name="e">Keys pressed</param>
    Private Sub OpenCorporateInformation(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' A closed window leaves a disposed reference behind; clearing it makes the next call
        ' build a new window instead of calling BringToFront on a dead one.
        If Not objfrmCorporateInfo Is Nothing Then
            If objfrmCorporateInfo.IsDisposed Then
                objfrmCorporateInfo = Nothing
            End If
        End If
        If objfrmCorporateInfo Is Nothing Then
            objfrmCorporateInfo = New frmCorporateInfo
            objfrmCorporateInfo.ShowInTaskbar = False
            ' Owner keeps the floating window above the main window, since it is hidden from the
            ' taskbar and has no MDI parent.
            If objfrmCorporateInfo.Owner Is Nothing Then
                objfrmCorporateInfo.Owner = CurrentInstance
            End If
            objfrmCorporateInfo.Show()
        Else
            objfrmCorporateInfo.BringToFront()
        End If
    End Sub

    Private Sub AddUsefullLink(ByVal strDate As String, ByVal strMessage As String)
        wpfMenu.AddUsefullLinks(strDate, strMessage)
    End Sub
    ''' <summary>
    ''' A Nothing, empty or whitespace-only message does nothing. In IE mode the message is appended
    ''' to strUrlIndentifier and shelled; otherwise an MDI child window shows the link and its date.
    ''' </summary>
    Private Sub OpenUsefullLinks(ByVal strDate As String, ByVal strMessage As String)
        If Not strMessage Is Nothing AndAlso strMessage.Trim.Length > 0 Then
            If gblnIE Then
                Shell(strUrlIndentifier & strMessage, AppWinStyle.NormalFocus)
            Else
                Dim lObjfrmUseFullLinks As New frmUseFullLinks(strMessage, strDate)
                lObjfrmUseFullLinks.MdiParent = CurrentInstance
                lObjfrmUseFullLinks.StartPosition = FormStartPosition.WindowsDefaultLocation
                lObjfrmUseFullLinks.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Event-handler adapter; passes Nothing because the key arguments are not needed.
    ''' </summary>
    Private Sub frmMDI_KeyDownShortCutCorporateInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        ShortCutCorporateInfo(Nothing)
    End Sub

    ''' <summary>
    ''' The key arguments are ignored; the corporate action key from GetCorporateActionKey is
    ''' replayed through OpenMDIKeys.
    ''' </summary>
    Private Sub ShortCutCorporateInfo(ByVal e As System.Windows.Forms.KeyEventArgs)
        OpenMDIKeys(GetCorporateActionKey)
    End Sub

    ''' <summary>
    ''' Whitespace-only or Nothing messages are dropped; others get the strDateFieldStart prefix
    ''' before going to the broadcast board.
    ''' </summary>
    Public Sub AddMessageToMessageBoard(ByVal pstrMessage As String)
        If Not String.IsNullOrWhiteSpace(pstrMessage) Then
            ShowBroadCastMsg(strDateFieldStart & pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' Builds start + message + strOrderSentMsg + trimmed indicator + end. For example, an
    ''' indicator of " B " contributes "B", while an indicator of "   " leaves only start + message
    ''' + end. A Nothing indicator raises NullReferenceException at Trim.
    ''' </summary>
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        Dim lstrMessage As String
        If pstrBuySellIndicator.Trim.Length > 0 Then
            lstrMessage = strDateFieldStart & pstrMessage & strOrderSentMsg & pstrBuySellIndicator.Trim
        Else
            lstrMessage = strDateFieldStart & pstrMessage
        End If
        lstrMessage &= strDateFieldEnd
        ShowOrderSentMsg(lstrMessage)
    End Sub

    ''' <summary>
    ''' Only a registered and visible net-position window is focused; a hidden one stays hidden.
    ''' CType raises InvalidCastException if the registered entry is not a frmListOrders.
    ''' </summary>
    Private Sub ShortCutNetPositionLayout()
        If mdictFormNameToFormInstance IsNot Nothing Then
            If mdictFormNameToFormInstance.ContainsKey(NetPosition) Then
                Dim lfrmListNetPosition As frmListOrders = CType(mdictFormNameToFormInstance.Item(NetPosition), frmListOrders)
                If Not lfrmListNetPosition Is Nothing Then
                    If lfrmListNetPosition.Visible Then
                        lfrmListNetPosition.SetFocus(False)
                    End If
                End If
            End If
        End If
    End Sub
#Region "Menu resize"

    ''' <summary>
    ''' Outside trading view, every restore is turned back into maximized, so the window is either
    ''' maximized or minimized. Trading view instead gets a sizable border. After maximizing, the
    ''' multi-leg controls are made visible again and the new market watch's activation logic is
    ''' rerun, and the ribbon is resized to the new form width.
    ''' </summary>
    Private Sub MyMenu_MenuResize(sender As Object, e As EventArgs) Handles Me.Resize
        If Not ISTradingView Then
            If Not (Me.WindowState = FormWindowState.Minimized) Then
                Me.WindowState = FormWindowState.Maximized
            End If
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        End If

        If Me.WindowState = FormWindowState.Maximized Then
            If Not MarketWatchinstance Is Nothing Then
                For Each frmChild As frmMultiLegMW In MarketWatchinstance
                    If Not frmChild Is Nothing Then
                        frmChild.MultiLegUC.Visible = True
                    End If
                Next
            End If

            If Not mfrmNewMW Is Nothing Then
                mfrmNewMW.FrmNewMW_Activated(Nothing, Nothing)
            End If
        End If

        If wpfMenu IsNot Nothing Then wpfMenu.setwidth(Me.Width)
    End Sub
#End Region

    ''' <summary>
    ''' Runs on every activation of the main window, so the forced-logout check is repeated each
    ''' time the user returns to it.
    ''' </summary>
    Private Sub MyMenu_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ForceLogoutChildOfMDI()
    End Sub

    Private Sub frmMDI_ExchangeAdminReportKey(ByVal sender As Object, ByVal e As System.EventArgs)
        ExchangeAdminReportKey(Nothing)
    End Sub

    ''' <summary>
    ''' blnUseNewAdminReport selects one of two report classes; the two branches are otherwise
    ''' identical. Outside IE mode an already-open report tab stops the call, so only one tab
    ''' exists. In IE mode each call makes another window with no MDI parent. Show is skipped if the
    ''' new form is already disposed, and OpenReport follows Show.
    ''' </summary>
    Private Sub ExchangeAdminReportKey(ByVal e As System.Windows.Forms.KeyEventArgs)
        If blnUseNewAdminReport = True Then
            Dim lfrmListExchAdmin As frmExchangeAdminReportUSE
            If Not gblnIE Then
                If IsFormAlreadyOpen(GetType(frmExchangeAdminReportUSE), True, False, False) Then Exit Sub
                lfrmListExchAdmin = New frmExchangeAdminReportUSE
                lfrmListExchAdmin.MdiParent = Me
                lfrmListExchAdmin.IS_OpenInTab = True
            Else
                lfrmListExchAdmin = New frmExchangeAdminReportUSE
            End If
            If Not lfrmListExchAdmin.IsDisposed Then
                lfrmListExchAdmin.Show()
            End If
            lfrmListExchAdmin.OpenReport()
        Else
            Dim lfrmListExchAdmin As frmExchangeAdminReport
            If Not gblnIE Then
                If IsFormAlreadyOpen(GetType(frmExchangeAdminReport), True, False, False) Then Exit Sub
                lfrmListExchAdmin = New frmExchangeAdminReport
                lfrmListExchAdmin.MdiParent = Me
                lfrmListExchAdmin.IS_OpenInTab = True
            Else
                lfrmListExchAdmin = New frmExchangeAdminReport
            End If
            If Not lfrmListExchAdmin.IsDisposed Then
                lfrmListExchAdmin.Show()
            End If
            lfrmListExchAdmin.OpenReport()
        End If
    End Sub

    Private Sub frmMDI_TradeSummaryKeyDown(sender As Object, e As EventArgs)
        TradeSummaryKey(Nothing)
    End Sub

    Private Sub ShowTradeSummary(sender As Object, e As EventArgs)
        OpenTradeSummary(Nothing)
    End Sub

    Private Sub frmMDI_UserManualKey(sender As Object, e As EventArgs)
        OpenUserManual(Nothing)
    End Sub

    Private Sub frmMDI_SpreadHelpKey(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenSpreadHelp(Nothing)
    End Sub

    ''' <summary>
    ''' Keeps one help viewer at a time. For example, the first call has pid 0, so nothing is
    ''' killed; Shell returns, say, 4120, which is stored with that process's start time. On a later
    ''' call, if process 4120 still has the same start time it is killed before the new viewer
    ''' starts. If the id now belongs to another program, the start times differ and only the stored
    ''' pid is cleared. GetProcessById throws when no process has the id, which the Catch treats the
    ''' same way.
    ''' </summary>
    Public Sub OpenSpreadHelp(pobjEvents As KeyEventArgs)
        Dim strFileName As String
        strFileName = GetProductFilePath()
        If pidDefaultSPReport > 0 Then
            Try
                Dim proc As Process = Diagnostics.Process.GetProcessById(pidDefaultSPReport)
                If Not proc Is Nothing AndAlso proc.StartTime = mdtDefaultSPReportStartTime Then
                    proc.Kill()
                Else
                    pidDefaultSPReport = 0
                End If
            Catch ex As Exception
                pidDefaultSPReport = 0
            End Try
        End If
        ' The command line is the reader command followed directly by the startup folder,
        ' separator and product file; Shell returns the id of the started process.
        pidDefaultSPReport = Shell(strAcrobatReader & Windows.Forms.Application.StartupPath & pathSeperator & strFileName, AppWinStyle.MaximizedFocus)
        Try
            mdtDefaultSPReportStartTime = Diagnostics.Process.GetProcessById(pidDefaultSPReport).StartTime
        Catch ex As Exception
            mdtDefaultSPReportStartTime = DateTime.MinValue
        End Try

    End Sub

    Private Sub frmMDI_MutualFundPlatformShortCutKeys(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenMutualFundPlatForm(Nothing)
    End Sub

    Private Sub frmMDI_MutualFundPlatformLeaseLineShortCutKeys(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenMutualFundLeaseLinePlatForm(Nothing)
    End Sub

    ''' <summary>
    ''' Same open-once-as-tab pattern as the admin report; OpenReport loads the content after Show.
    ''' </summary>
    Private Sub OpenMutualFundPlatForm(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lfrmMutualFundPlatform As frmMutualFundPlatform
        If Not gblnIE Then
            If IsFormAlreadyOpen(GetType(frmMutualFundPlatform), True, False, False) Then Exit Sub
            lfrmMutualFundPlatform = New frmMutualFundPlatform
            lfrmMutualFundPlatform.MdiParent = Me
            lfrmMutualFundPlatform.IS_OpenInTab = True
        Else
            lfrmMutualFundPlatform = New frmMutualFundPlatform
        End If
        If Not lfrmMutualFundPlatform.IsDisposed Then
            lfrmMutualFundPlatform.Show()
        End If
        lfrmMutualFundPlatform.OpenReport()
    End Sub

    ''' <summary>
    ''' Lease-line variant of OpenMutualFundPlatForm, guarded by its own form type so both platforms
    ''' can be open at once.
    ''' </summary>
    Private Sub OpenMutualFundLeaseLinePlatForm(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lfrmMutualFundPlatform As frmMutualFundPlatformLeaseLine
        If Not gblnIE Then
            If IsFormAlreadyOpen(GetType(frmMutualFundPlatformLeaseLine), True, False, False) Then Exit Sub
            lfrmMutualFundPlatform = New frmMutualFundPlatformLeaseLine
            lfrmMutualFundPlatform.MdiParent = Me
            lfrmMutualFundPlatform.IS_OpenInTab = True
        Else
            lfrmMutualFundPlatform = New frmMutualFundPlatformLeaseLine
        End If
        If Not lfrmMutualFundPlatform.IsDisposed Then
            lfrmMutualFundPlatform.Show()
        End If
        lfrmMutualFundPlatform.OpenReport()
    End Sub


    Private Sub ShowManualEntry(sender As Object, e As EventArgs)
        OpenManualQuoteEntry(Nothing)

    End Sub

    ''' <summary>
    ''' The selection flags start at False and intDate at 0 before GetCurrentKeys reads the current
    ''' selection. Its key string is expanded by GetCurrentlySelectedScript against the default
    ''' exchange into the list the entry window loads.
    ''' </summary>
    Public Sub OpenManualQuoteEntry(ByVal pobjEvent As KeyEventArgs)
        Dim intDate As Integer
        Dim blnBuy, blnPL, blnSameMonth, blnSell As Boolean
        Dim blnStopQty, blnStopPrice As Boolean
        Dim strCurrentKey As String
        Dim lfrmQuoteOrder As frmQuoteOrderEntry
        Dim larrKeys As ArrayList
        intDate = 0
        blnBuy = False : blnSell = False
        blnPL = False : blnSameMonth = False
        blnStopQty = False : blnStopPrice = False
        strCurrentKey = GetCurrentKeys(Nothing, intDate, blnSell, blnBuy, blnPL, blnSameMonth, blnStopQty, blnStopPrice, False)
        larrKeys = GetCurrentlySelectedScript(strCurrentKey, 0, 0, False, gstrDefaultExchange, True, False, False, False, False, False, False)

        If mdictFormNameToFormInstance IsNot Nothing AndAlso mdictFormNameToFormInstance.ContainsKey(ManualQuoteEntry) Then
            lfrmQuoteOrder = mdictFormNameToFormInstance(ManualQuoteEntry)
            ' The registered window is reused only if it is alive and flagged as a manual entry;
            ' otherwise a fresh manual-entry window is opened. On reuse, the script is loaded
            ' before focus moves to the quantity field.
            If Not lfrmQuoteOrder Is Nothing AndAlso Not lfrmQuoteOrder.IsDisposed AndAlso lfrmQuoteOrder.IsManulaEntry Then
                lfrmQuoteOrder.Visible = True
                lfrmQuoteOrder.CurrentKey(larrKeys)
                lfrmQuoteOrder.Focus()
                lfrmQuoteOrder.SetFocusToQuantity()
                lfrmQuoteOrder.Invalidate()
            Else
                OpenManualEntryFrm(larrKeys)
            End If
        Else
            OpenManualEntryFrm(larrKeys)
        End If
    End Sub
    ''' <summary>
    ''' IsManulaEntry is set before Show so the window starts in manual-entry mode.
    ''' ForceFullOrderSent is routed to OrderSentShowBroadCastMsg so full-order notices reach the
    ''' board. Owner is set only in MDI-child mode.
    ''' </summary>
    Private Sub OpenManualEntryFrm(ByVal larrKeys As ArrayList)
        Dim lfrmQuoteOrder As New frmQuoteOrderEntry
        lfrmQuoteOrder.IsManulaEntry = True
        AddHandler lfrmQuoteOrder.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        If blnIsShowAsMDIChild Then
            If lfrmQuoteOrder.Owner Is Nothing Then
                lfrmQuoteOrder.Owner = CurrentInstance
            End If
        End If

        ' An exception from Show is swallowed, and the script is still loaded and quantity focused
        ' afterwards.
        Try
            lfrmQuoteOrder.Show()
        Catch ex As Exception

        End Try

        lfrmQuoteOrder.CurrentKey(larrKeys)
        lfrmQuoteOrder.SetFocusToQuantity()
    End Sub
    ''' <summary>
    ''' A registered SpreadOrderLegs window is made visible and focused. Otherwise a new one is
    ''' created with its full-order notices wired to the board, and it becomes an MDI child only in
    ''' MDI-child mode.
    ''' </summary>
    Private Sub ShowSpreadOrderLegs(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lfrmQuoteStrategies As frmQuoteStrategies
        If Not mdictFormNameToFormInstance Is Nothing AndAlso mdictFormNameToFormInstance.ContainsKey(SpreadOrderLegs) Then
            lfrmQuoteStrategies = CType(mdictFormNameToFormInstance.Item(SpreadOrderLegs), frmQuoteStrategies)
            If Not lfrmQuoteStrategies Is Nothing Then
                lfrmQuoteStrategies.Visible = True
                lfrmQuoteStrategies.Invalidate()
                lfrmQuoteStrategies.Focus()
            End If
        Else
            lfrmQuoteStrategies = New frmQuoteStrategies
            AddHandler lfrmQuoteStrategies.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            If blnIsShowAsMDIChild Then
                lfrmQuoteStrategies.MdiParent = Me
            End If
            Try
                lfrmQuoteStrategies.Show()
                lfrmQuoteStrategies.Invalidate()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Process.Start hands the URL to the system's default handler, so no window of this
    ''' application is opened.
    ''' </summary>
    Private Sub ShowSriLankaOrderFileDailog()
        System.Diagnostics.Process.Start(strOpenSriLankaOrderDailogURL)
    End Sub


    Private Sub SingleSignOn()
        OpenSingleSignOn(Nothing)
    End Sub

    ''' <summary>
    ''' Same open-once-as-tab pattern, wrapped in a Try that discards any error. Here OpenReport
    ''' runs only when the form was shown.
    ''' </summary>
    Private Sub OpenSingleSignOn(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lfrmSingleSignOn As frmSingleSignOn
        Try
            If Not gblnIE Then
                If IsFormAlreadyOpen(GetType(frmSingleSignOn), True, False, False) Then Exit Sub
                lfrmSingleSignOn = New frmSingleSignOn
                lfrmSingleSignOn.MdiParent = Me
                lfrmSingleSignOn.IS_OpenInTab = True
            Else
                lfrmSingleSignOn = New frmSingleSignOn
            End If
            If Not lfrmSingleSignOn.IsDisposed Then
                lfrmSingleSignOn.Show()
                lfrmSingleSignOn.OpenReport()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' From a worker thread, the method re-queues itself on the UI thread with BeginInvoke and
    ''' polls every 5 ms until that call completes. EndInvoke then rethrows any exception from the
    ''' UI-thread run. On the UI thread it copies strTextChange into the status tooltip.
    ''' </summary>
    Private Sub UpdateLabel()
        If Me.InvokeRequired = True Then   'to avoid cross thread operation
            Dim result As IAsyncResult = Me.BeginInvoke(New MethodInvoker(AddressOf UpdateLabel))
            While Not result.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(result)
        Else
            tlslblsky.ToolTipText = strTextChange
        End If

    End Sub

    ''' <summary>
    ''' Any earlier FTP client is disposed first, so only the newest download's events reach the
    ''' handlers.
    ''' </summary>
    Private Sub DownloadFilesFromFTP()

        If (objFTP IsNot Nothing) = True Then
            objFTP.Dispose()
            objFTP = Nothing
        End If
        objFTP = New Downloads.clsFTP
        'Download File From FTP server.
        objFTP.SetDownloadParameters(objCommon.PROXYPASSWORD, objCommon.PROXYUSER)
        AddHandler objFTP.DownloadRunning, AddressOf ShowDownLoadStatus
        ' The worker serves as the progress channel handed to the download: its ProgressChanged
        ' events drive ShowSatusOfDownload.
        Dim lobjProgress As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler lobjProgress.ProgressChanged, AddressOf ShowSatusOfDownload
        ' The remote location is DTCSERVER and DTCFOLDER joined with "/"; LATESTMASTERPATH and
        ' LATESTMASTERDOWNLOADPATH are passed through unchanged.
        Call objFTP.downloadFileTroughFtp(DTCSERVER & "/" & DTCFOLDER, LATESTMASTERPATH, DTCUSERNAME, DTCPASSWORD, lobjProgress, LATESTMASTERDOWNLOADPATH)
    End Sub

    ''' <summary>
    ''' On start, the in-process flag is raised on the form, the main connection and, in SQLite or
    ''' hybrid mode, the SQLite connection, and each status display is refreshed. On stop, the flags
    ''' are cleared without a status refresh.
    ''' </summary>
    Private Sub ShowDownLoadStatus(ByVal pblnIsStartReceiving As Boolean, ByVal blnIsErrorCameWhileDownload As Boolean)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        If pblnIsStartReceiving = True Then
            mblnMastersDownloadInprocess = True
            objConnection.MastersDownloadInprocess = True
            UpdateMastersConnectionStatus()
            If blnUseSqlLite OrElse blnUseHybridMode Then
                objConnectionSqlLite.MastersDownloadInprocess = True
                UpdateMastersConnectionStatusSqlLite()
            End If

        Else
            mblnMastersDownloadInprocess = False
            objConnection.MastersDownloadInprocess = False
            If blnUseSqlLite OrElse blnUseHybridMode Then objConnectionSqlLite.MastersDownloadInprocess = False
        End If
    End Sub

    ''' <summary>
    ''' A progress value of -1 means indeterminate and switches the bar to marquee. Any other value
    ''' switches back to blocks and sets it. For example, -1 then 35 shows a marquee, then a block
    ''' bar at 35. A value outside the bar's range raises ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub ShowSatusOfDownload(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        If e.ProgressPercentage = -1 Then
            ToolStripMastersDownloadStatus().Style = ProgressBarStyle.Marquee
        Else
            If (ToolStripMastersDownloadStatus.Style = ProgressBarStyle.Marquee) Then ToolStripMastersDownloadStatus().Style = ProgressBarStyle.Blocks
            ToolStripMastersDownloadStatus().Value = e.ProgressPercentage

        End If
    End Sub


    ''' <summary>
    ''' The signature fits a BackgroundWorker's RunWorkerCompleted event. The flags are cleared and
    ''' the masters connection re-tested. Without login, the method returns before the sky image and
    ''' progress bar are reset.
    ''' </summary>
    Private Sub CheckIfMastersDownloaded(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim lthrSqlLiteConnectionAfterMasterDownload As Threading.Thread
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        mblnMastersDownloadInprocess = False
        objConnection.MastersDownloadInprocess = False
        If blnUseSqlLite OrElse blnUseHybridMode Then objConnectionSqlLite.MastersDownloadInprocess = False
        Me.Invalidate()
        UpdateMastersConnectionStatus()
        objConnection.IsMastersConnected = CheckMastersConnection()
        If blnIsLogin = False Then Exit Sub
        If objConnection.IsMastersConnected = True Then
            AfterMasterDownload()
            AddMessageToMessageBoard(strMasterDownload)
        Else
            ' When the masters are not yet connected, a named thread takes over polling so this
            ' handler can return.
            lthrSqlLiteConnectionAfterMasterDownload = New System.Threading.Thread(AddressOf CheckConnectionForSqlite)
            lthrSqlLiteConnectionAfterMasterDownload.Name = "CheckConnectionForSqlite"
            lthrSqlLiteConnectionAfterMasterDownload.Start()
        End If
        getPBSkyImage.Visible = False
        ToolStripMastersDownloadStatus().Value = 0
    End Sub

    ''' <summary>
    ''' Loops until CheckMastersConnection succeeds, counting attempts and timing them with the
    ''' stopwatch. The log line records the final state, the attempt count and the elapsed
    ''' milliseconds. For example, 3 tries over 120 ms is logged as 3 and 120.
    ''' </summary>
    Public Sub CheckConnectionForSqlite()
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Dim lintCount As Integer
        lintCount = 0
        Dim fi As FileInfo = New FileInfo(Windows.Forms.Application.StartupPath & strDatabasePath)
        fi.Refresh()
        Dim stopWatch As New Stopwatch()
        stopWatch.Start()
        Do While Not objConnection.IsMastersConnected
            'checking until it is connected
            UpdateMastersConnectionStatus()
            objConnection.IsMastersConnected = CheckMastersConnection()
            lintCount = lintCount + 1
        Loop
        stopWatch.Stop()
        Me.Invalidate()
        AddMessageToMessageBoard(strSqlLiteMasterConn)
        Logger.WriteLog(strSqlLiteMasterConn & objConnection.IsMastersConnected.ToString & strTabSpace & lintCount.ToString & strSqlLiteMasterCnntTimer & stopWatch.ElapsedMilliseconds)
        If objConnection.IsMastersConnected = True Then
            AfterMasterDownload()
        End If
    End Sub

    ''' <summary>
    ''' Only in SQLite or hybrid mode does this connect the SQLite masters and copy the current
    ''' data, then the latest-master data. It then refreshes the connection and connects trades, in
    ''' that order. Any failure is logged. The Finally sets blnIsConnectionCreated in every case,
    ''' including failures and non-SQLite mode.
    ''' </summary>
    Public Sub AfterMasterDownload()
        Try
            Try
                If blnUseSqlLite OrElse blnUseHybridMode Then
                    objConnectionSqlLite.ConnectMasters()
                    CopyDataBases(strSyncFieldSqllite, strSyncFieldCurrent, objMastersMdb, True, -1, True)
                    CopyDataBases(strSyncFieldMaster, strSyncFieldMasterParam, objLatestMasterMDB, False, -1, True)
                    CheckAndUpdateConnection()
                    ConnectTrades()
                End If
            Catch ex As Exception
                Logger.WriteLog(strExceptionCopyMaster & ex.Message)
            End Try
        Finally
            blnIsConnectionCreated = True
        End Try
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' The signature fits a BackgroundWorker DoWork handler. Nothing runs unless LoadSearchDb
    ''' succeeds. The summary is fixed, kept in objZALROROSummaryMain and shown modally, and a
    ''' failure there is logged without stopping the database setup below.
    ''' </summary>
    Private Sub FetchLatestMasters(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ZALRORO.User.LoginDetails = pblnLoginDetails
        If LoadSearchDb(pblnLoginDetails.UserId, pblnLoginDetails.UserBackOfficeId) Then
            Try
                Dim lobjZALROROSummary As New ZALRORO.frmZALROROSummary(objUserDatabase, objTradeOutBoxDatabase, blnUseSqlLite, blnUseHybridModeZALRORO, pblnLoginDetails.UserId, Windows.Forms.Application.StartupPath, objZALRORODatabaseSqlLite)
                AddHandler lobjZALROROSummary.ZALROROSelfChanged, AddressOf frmLogin.HandleZALROROFlag
                AddHandler lobjZALROROSummary.InitializeAdminJuniors, AddressOf FetchDetailsForAdminJuniors
                lobjZALROROSummary.PerformFixClick()
                objZALROROSummaryMain = lobjZALROROSummary
                lobjZALROROSummary.ShowDialog()
                gblnZALROROMessageBoard = True
            Catch ex As Exception
                Logger.WriteLog(strExceptionZALRORODownload & ex.Message)
            End Try

            ' The user database is opened only if nothing opened it already. The other five
            ' connections are opened every time with the same user id, transaction database name,
            ' startup folder and password.
            If objUserDatabase Is Nothing Then
                LocalDbUtilitySQL.OpenUserSpecificDatabase(objUserDatabase, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)
            End If
            AddHandler objUserDatabase.StateChange, AddressOf HandleConnectionState
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objUserDatabaseSqlLite, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objTradeOutBoxDatabaseSqlLite, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objTradeDatabaseSqlLite, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objTradeDatabase, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)
            LocalDbUtilitySQL.OpenUserSpecificDatabase(objOutBoxDatabase, pblnLoginDetails.UserId, Global.Constants.General.DATABASE_TRANSACTION, Windows.Forms.Application.StartupPath, Utilities.ConstantsLocalDb.DB_PASSWORD)

            ' Each connection gets its own StateChange handler, so state changes are reported per
            ' database.
            AddHandler objUserDatabaseSqlLite.StateChange, AddressOf HandleConnectionStateSqlLite
            AddHandler objTradeOutBoxDatabaseSqlLite.StateChange, AddressOf HandleConnectionStateTradeOutBoxDb
            AddHandler objTradeDatabaseSqlLite.StateChange, AddressOf HandleConnectionStateTradesDb
            AddHandler objTradeDatabase.StateChange, AddressOf HandleConnectionStateTradeDbSql
            AddHandler objOutBoxDatabase.StateChange, AddressOf HandleConnectionStateOutBoxDb
        End If
    End Sub

    Private Sub CheckToDisposeZALROROSummary(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
    End Sub


    ''' <summary>
    ''' The dictionary and layout list are created together only when the dictionary is missing.
    ''' Each list window is created hidden, given its prefix and registered under its Name. Its own
    ''' Try means one failure does not stop the rest. On a duplicate Name, Hashtable.Add throws, so
    ''' the new window is neither registered nor added to the layout list. The function returns True
    ''' in every case.
    ''' </summary>
    Public Function OpenAllFormAfterMarketWatchLoad() As Boolean
        mstrpbPrint.Visible = True

        Try
            If mdictFormNameToFormInstance Is Nothing Then
                mdictFormNameToFormInstance = New Hashtable
                mlistOrderWindowLayout = New List(Of GUI.cmpForm)
            End If
            Dim lfrmListOrders As New frmListOrders
            If blnIsShowAsMDIChild Then
                lfrmListOrders.MdiParent = Me
            End If
            lfrmListOrders.SetFormDetails()
            lfrmListOrders.Hide()
            lfrmListOrders.SetPrefix(True)
            mdictFormNameToFormInstance.Add(lfrmListOrders.Name, lfrmListOrders)
            ' Removing before adding keeps each window in the layout list at most once.
            If mlistOrderWindowLayout.Contains(lfrmListOrders) Then
                mlistOrderWindowLayout.Remove(lfrmListOrders)
            End If
            mlistOrderWindowLayout.Add(lfrmListOrders)

        Catch ex As Exception
            Logger.WriteLog(strExceptionListOrder)
        End Try

        Try
            Dim lfrmListTrades As New frmListTrades
            If blnIsShowAsMDIChild Then
                lfrmListTrades.MdiParent = Me
            End If
            lfrmListTrades.SetFormDetails()
            lfrmListTrades.Hide()
            lfrmListTrades.SetPrefix(True)
            mdictFormNameToFormInstance.Add(lfrmListTrades.Name, lfrmListTrades)
            If mlistOrderWindowLayout.Contains(lfrmListTrades) Then
                mlistOrderWindowLayout.Remove(lfrmListTrades)
            End If
            mlistOrderWindowLayout.Add(lfrmListTrades)
        Catch ex As Exception
            Logger.WriteLog(strExceptionListTrades)
        End Try

        Try
            ' Unlike the order and trade windows, net position and the activity log get no
            ' SetFormDetails call before registration.
            Dim lfrmListNetPosition As New frmListNetPosition
            If blnIsShowAsMDIChild Then
                lfrmListNetPosition.MdiParent = Me
            End If
            lfrmListNetPosition.Hide()
            lfrmListNetPosition.SetPrefix(True)
            mdictFormNameToFormInstance.Add(lfrmListNetPosition.Name, lfrmListNetPosition)
            If mlistOrderWindowLayout.Contains(lfrmListNetPosition) Then
                mlistOrderWindowLayout.Remove(lfrmListNetPosition)
            End If
            mlistOrderWindowLayout.Add(lfrmListNetPosition)
        Catch ex As Exception
            Logger.WriteLog(strExceptionListPosition)
        End Try

        Try
            Dim lfrmListActivityLog As New frmListActivityLog
            If blnIsShowAsMDIChild Then
                lfrmListActivityLog.MdiParent = Me
            End If
            lfrmListActivityLog.Hide()
            lfrmListActivityLog.SetPrefix(True)
            mdictFormNameToFormInstance.Add(lfrmListActivityLog.Name, lfrmListActivityLog)
            If mlistOrderWindowLayout.Contains(lfrmListActivityLog) Then
                mlistOrderWindowLayout.Remove(lfrmListActivityLog)
            End If
            mlistOrderWindowLayout.Add(lfrmListActivityLog)
        Catch ex As Exception
            Logger.WriteLog(strExceptionActivityLog)
        End Try

        Try
            'Market By Price Form First Time Load
            Dim lfrmFivelevel As New frmMarketByPrice
            If blnIsShowAsMDIChild Then
                lfrmFivelevel.MdiParent = Me
            End If
            lfrmFivelevel.Hide()
        Catch ex As Exception
            Logger.WriteLog(strExceptionFivelevel)
        End Try

        mstrpbPrint.Visible = False

        Return True

    End Function


    ''' <summary>
    ''' Creates a borderless market-watch tab under CurrentInstance. MarketWatchId takes the id as
    ''' Long, while LoadMultiLegMW takes the Integer and runs after Show. The window is then
    ''' appended to MarketWatchinstance, which the resize handler walks; a Nothing list raises
    ''' NullReferenceException here.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, Optional ByVal IS_FixedMW As Boolean = False)
        Dim lfrmMultiLegMW As New frmMultiLegMW
        lfrmMultiLegMW.MdiParent = CurrentInstance
        lfrmMultiLegMW.MarketWatchId = CLng(pintNewMarketwatchId)
        lfrmMultiLegMW.FormBorderStyle = FormBorderStyle.None
        lfrmMultiLegMW.ISFixedMW = IS_FixedMW
        lfrmMultiLegMW.Text = pstrNewMarketName
        lfrmMultiLegMW.Show()
        lfrmMultiLegMW.LoadMultiLegMW(pintNewMarketwatchId)

        MarketWatchinstance.Add(lfrmMultiLegMW)
    End Sub

End Class
