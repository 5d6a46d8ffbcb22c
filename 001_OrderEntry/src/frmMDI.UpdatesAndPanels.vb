' Downloads and unpacks an update package, reports its progress on the status strip, opens the
' many tool and report windows of the main MDI window (reusing an open instance where one exists),
' deletes files by suffix from the startup folder, saves the message board font and formats
' numbers to a fixed count of decimals. UpdateServer fetches the package with a WebClient, moves
' the masters database file aside and hands the package to UnZip, which writes each entry under
' the startup folder. Both report to the user through AddMessageToMessageBoard. Windows kept in
' fields such as frmstarmfObj, frmActWatch and SearchMarketStatForm are created again only after
' being disposed.
Imports System.IO
Imports System.Net
Imports CommonDialog
Imports System.Threading
Imports System.Security.Permissions
Imports System.Collections.Concurrent
Imports System.Runtime.InteropServices
Imports System.Diagnostics.CodeAnalysis
Imports ICSharpCode.SharpZipLib
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Filled by QueueMessage, which wraps each Enqueue in BeginQueueUpdate and EndQueueUpdate.
    ''' </summary>
    Friend msgQueue As ConcurrentQueue(Of String)
    ''' <summary>
    ''' Set by ChangeMsgBoardFont after the font dialog is accepted; the size and style are stored
    ''' as strings through implicit conversion.
    ''' </summary>
    Public changefont, changefontname, changefontsize, changefontstyle As String
    ''' <summary>
    ''' UpdateProgressMessage sets this to False when an incomplete message contains the a.fn.퀶큆()
    ''' marker, and to True for any other incomplete message.
    ''' </summary>
    Private updatecancel As Boolean
    ''' <summary>
    ''' The single StarMF window that LoadStarMf shows; it is replaced only once it is Nothing or
    ''' disposed.
    ''' </summary>
    Private frmstarmfObj As frmStarMF


    Private Structure MessageData
        Public UID As IBaseForm
        Private _msgparams As String()
        Public PreviousMessage As IBaseForm
        Public buystr As String
        Public sellstr As String
        Public receivedstr As String
        Public objParamArray As Object()

        ''' <summary>
        ''' The setter stores Nothing in place of a one-element array whose only item, after
        ''' trimming, equals a.fn.퀈(), so readers see that case the same as no parameters at all.
        ''' </summary>
        Public Property MsgParams() As String()
            Get
                Return _msgparams
            End Get
            Set(ByVal value As String())
                If value IsNot Nothing Then
                    If value.Length = 1 AndAlso value(0).Trim() = a.fn.퀈() Then value = Nothing
                End If
                _msgparams = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' UpdateServer returns the text it shows on the message board. It aborts at once when
    ''' UpdatemasterPath is blank. Otherwise it fetches the version file, moves the masters file
    ''' from files1 to compfile2 and unzips the package. When the download fails it moves the
    ''' masters file back.
    ''' </summary>
    <Obsolete("Thread.Resume has been deprecated.  Please use other classes in System.Threading, such as Monitor, Mutex, Event, and Semaphore, to synchronize Threads or protect resources.  http://go.microsoft.com/fwlink/?linkid=14202", False)>
    <System.Security.Permissions.SecurityPermissionAttribute(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Function UpdateServer() As String
        ' False marks a failed step; at the end a failure replaces the whole message with
        ' a.fn.큰큇().
        Dim updateresult As Boolean = True
        ' Collects the parts of the result message as the steps succeed or fail.
        Dim returnMessage As String = a.fn.퀈()
        ' files1 and compfile2 are the two names between which the masters database file is moved,
        ' forward before unzipping and back on failure.
        Dim files1 As String = Constants.General.DATABASE_MASTERS & a.fn.큳큥()
        Dim files2 As String = Constants.General.DATABASE_SCREENS & a.fn.큳큥()
        Dim compfilescrn1 As String = Constants.General.DATABASE_SCREENS & a.fn.퀶퀆()
        Dim compfile2 As String = Constants.General.DATABASE_MASTERS & a.fn.퀶퀆()
        Dim Client As WebClient = Nothing
        Try

            Me.Cursor = Cursors.WaitCursor
            ' A missing or blank update path shows a message and returns before any WebClient is
            ' made; the Finally still runs but has nothing to dispose.
            If UpdatemasterPath Is Nothing OrElse UpdatemasterPath.Trim() = a.fn.퀈() Then
                updateresult = False
                CommonDialog.MyMessage.Show(a.fn.퀶큠(), a.fn.퀈(), GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Information)
                UpdateServer = a.fn.퀈()
                Exit Function
            End If
            Client = New WebClient()
            Dim proxyURL As WebProxy = WebProxy.GetDefaultProxy()
            ' Proxy credentials are applied only when the default proxy has an address and a proxy
            ' user name is set; the same credential goes to both the proxy and the client.
            If proxyURL IsNot Nothing Then
                If proxyURL.Address IsNot Nothing Then
                    If UserPreference.PROXYUSER IsNot Nothing AndAlso UserPreference.PROXYUSER.Trim.Length > 0 Then
                        Dim networkCred As New NetworkCredential(UserPreference.PROXYUSER, UserPreference.PROXYPASSWORD)
                        proxyURL.Credentials = networkCred
                        Client.Credentials = networkCred
                        Client.Proxy = proxyURL

                    End If
                End If
            End If
            ' The old version file is removed first, so the File.Exists check after the download
            ' shows whether this run wrote the file.
            If File.Exists(VersionPath) Then
                File.SetAttributes(VersionPath, FileAttributes.Normal)
                File.Delete(VersionPath)
            End If
            Try
                'Download version.txt
                Dim parameters As New Specialized.NameValueCollection()
                ' UploadValues posts an empty form to UpdatemasterPath joined to VersionPath by
                ' a.fn.큓쿼(), and the reply body is written to VersionPath unchanged.
                Dim ProxyByteArray As Byte() = Client.UploadValues(UpdatemasterPath & a.fn.큓쿼() & VersionPath, parameters)
                File.WriteAllBytes(VersionPath, ProxyByteArray)
                If File.Exists(VersionPath) Then
                    If File.Exists(VersionPath) Then
                        File.SetAttributes(VersionPath, FileAttributes.Normal)
                    End If
                    ' Attributes are reset to Normal so that the Delete and Move that follow also
                    ' work on read-only files.
                    If File.Exists(files1) Then
                        File.SetAttributes(files1, FileAttributes.Normal)
                    End If
                    If File.Exists(compfile2) Then
                        File.SetAttributes(compfile2, FileAttributes.Normal)
                    End If
                    If File.Exists(files1) Then
                        ' File.Move throws when its target exists, so any earlier compfile2 is
                        ' deleted first.
                        If File.Exists(compfile2) Then
                            File.Delete(compfile2)
                        End If
                        Try
                            'Rename Masterdata.client To Masterdata.db
                            File.Move(files1, compfile2)
                        Catch msgerr As Exception
                            ' A failed rename appends a.fn.퀶쿾(), shows the message and returns
                            ' a.fn.퀈() rather than the accumulated message; the Finally still
                            ' disposes the client.
                            returnMessage &= a.fn.퀶쿾()
                            AddMessageToMessageBoard(returnMessage)
                            Me.Cursor = Cursors.Default
                            Return a.fn.퀈()
                        End Try
                    End If
                    If File.Exists(VersionPath) Then
                        ' UnZip reads VersionPath itself as the zip archive; a False result only
                        ' marks the update as failed, and the success text is still appended
                        ' below.
                        If UnZip() = False Then
                            updateresult = False
                        End If
                    End If
                    Me.Cursor = Cursors.Default
                    returnMessage &= a.fn.큇큨()
                    AddMessageToMessageBoard(returnMessage)
                End If
            Catch ex As Exception
                updateresult = False
                ' IndexOf must be greater than 0, so a match at the very start of the exception
                ' text falls through to the Else branch.
                If ex.Message IsNot Nothing AndAlso ex.Message.Trim().Length > 0 AndAlso ex.Message.IndexOf(a.fn.퀶퀔()) > 0 Then
                    returnMessage &= VersionPath & a.fn.퀶퀚()
                    AddMessageToMessageBoard(returnMessage)
                Else
                    returnMessage &= ex.Message
                    AddMessageToMessageBoard(returnMessage)
                End If
                ' The masters file is moved back only when files1 is absent and compfile2 exists,
                ' which keeps this from overwriting a files1 that is still in place.
                If Not File.Exists(files1) AndAlso File.Exists(compfile2) Then
                    'Rename Masterdata.db To Masterdata.client
                    File.Move(compfile2, files1)
                End If
            End Try
            Me.Cursor = Cursors.Default
            ' updateresult is reset after its message is chosen; the value is not read again.
            If updateresult = False Then
                returnMessage = a.fn.큰큇()
                updateresult = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            returnMessage = a.fn.퀶퀎()
            AddMessageToMessageBoard(returnMessage)
        Finally
            ' The Finally runs on every path, including the early Exit Function and Return inside
            ' the Try.
            If Client IsNot Nothing Then Client.Dispose()
        End Try
        Return returnMessage
    End Function

    ''' <summary>
    ''' UnZip extracts each entry of the VersionPath archive into the startup folder. A failing
    ''' entry is logged and skipped, so the later entries are still written, and the result is False
    ''' if any entry or the archive itself failed.
    ''' </summary>
    Public Function UnZip() As Boolean
        Dim fileStreamIn As FileStream = Nothing
        ' These streams are opened before the Try, so an unreadable or missing VersionPath throws
        ' to the caller instead of returning False.
        Dim zipInStream As New FileStream(VersionPath, FileMode.Open, FileAccess.Read)
        Dim zipInputStream As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(zipInStream)
        Dim size As Integer
        Dim buffer(1023) As Byte
        Dim entry As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim unzipResult As Boolean = True
        ' The trailing separator keeps the prefix check from accepting a sibling folder that
        ' shares the start of the name, such as a base of C:\App\ against C:\AppData\x.
        Dim baseDir As String = Path.GetFullPath(Windows.Forms.Application.StartupPath)
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then baseDir &= Path.DirectorySeparatorChar
        Try
            entry = zipInputStream.GetNextEntry()

            Do While Not entry Is Nothing
                Try
                    ' GetFullPath resolves any .. segments in the entry name, so an entry that
                    ' climbs above the startup folder gives a path outside baseDir and is rejected
                    ' below.
                    Dim targetPath As String = Path.GetFullPath(Windows.Forms.Application.StartupPath & a.fn.큁() & entry.Name)
                    If Not targetPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
                        ' The inner Catch handles this: the entry is logged, the result becomes
                        ' False and extraction moves on to the next entry.
                        Throw New IOException(entry.Name)
                    End If
                    fileStreamIn = New FileStream(targetPath, FileMode.Create, FileAccess.Write)

                    ' Read returns 0 at the end of the entry; that last zero-length Write does
                    ' nothing, and the loop then ends.
                    Do
                        size = zipInputStream.Read(buffer, 0, buffer.Length)
                        fileStreamIn.Write(buffer, 0, size)
                    Loop While (size > 0)
                    fileStreamIn.Close()
                    entry = zipInputStream.GetNextEntry()
                Catch exp As Exception
                    Logger.WriteLog(a.fn.퀸퀏() & entry.Name)
                    ' fileStreamIn still points at this stream after Close, so the Finally may
                    ' close it a second time, which a FileStream allows.
                    If fileStreamIn IsNot Nothing Then fileStreamIn.Close()
                    unzipResult = False
                    ' If fetching the next entry throws here, the outer Catch ends the whole
                    ' extraction with False.
                    entry = zipInputStream.GetNextEntry()
                End Try
            Loop
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀶퀿() & ex.Message)
            unzipResult = False
        Finally
            zipInputStream.Close()
            If fileStreamIn IsNot Nothing Then
                fileStreamIn.Close()
            End If
            zipInStream.Close()
        End Try
        Return unzipResult
    End Function

    ''' <summary>
    ''' Can be called off the UI thread, because it turns off the cross-thread check for every
    ''' control in the process for the rest of the run. For an incomplete message it updates
    ''' updatecancel, and on the a.fn.퀶큆() marker it also hides the status panel and resets the bar,
    ''' before posting the message to the board.
    ''' </summary>
    Private Sub UpdateProgressMessage(ByVal completed As Boolean, ByVal MessageString As String, ByVal backgroundworkermessage As String)

        Control.CheckForIllegalCrossThreadCalls = False
        Try

        Catch ex As Exception
        Finally
            UpdateInProgress = True
        End Try
        Me.Invalidate()
        If Not completed Then
            If MessageString.Contains(a.fn.퀶큆()) Then
                updatecancel = False
                pnlstatusbar.Visible = False
                pbrProgressBar.Value = 0
            Else
                updatecancel = True
            End If
            AddMessageToMessageBoard(MessageString)
        End If

    End Sub

    Private Sub UpdateProgressBar(ByVal percentage As Integer, ByVal MessageString As String, ByVal backgroundworkermessage As String)
        ' -1 means progress unknown and switches the bar to marquee; any other value returns it to
        ' blocks. ProgressBar.Value throws for a value outside its Minimum to Maximum range.
        If (percentage = -1) Then
            pbrProgressBar.Style = ProgressBarStyle.Marquee
        Else
            If pbrProgressBar.Style = ProgressBarStyle.Marquee Then pbrProgressBar.Style = ProgressBarStyle.Blocks
            pbrProgressBar.Value = percentage
        End If
    End Sub

    ''' <summary>
    ''' Each call makes a new report window as a tabbed MDI child; an open one is not reused.
    ''' </summary>
    Private Sub OpenReportCenter()
        Dim frmreport As New ElreLio.frmreports(objUserPreference, objUserInformation)
        frmreport.ShowInTaskbar = False
        frmreport.MdiParent = Me
        frmreport.IS_OpenInTab = True
        frmreport.Show()
    End Sub

    Public Sub IndicesBoard_Clicked()


        ShowFloatingIndicesPnl(True, False)

    End Sub

    ''' <summary>
    ''' For top 50 with the float form visible and no earlier resize, the panel becomes 73 high and
    ''' IsAnyFloatingPanelResized is set. From then on every call gives top + 23, so later calls
    ''' with top 50 also give 73.
    ''' </summary>
    Private Sub OpenFloatingPnls(ByVal top As Integer)
        pnlIndices.Refresh()
        If floatForm IsNot Nothing Then floatForm.SuspendLayout()
        ' The height chosen here for wide windows is overwritten by the top-based height set
        ' below.
        If Width >= 1600 Then
            pnlIndices.Height = 80
        Else
            pnlIndices.Height = 77
        End If
        If floatForm IsNot Nothing AndAlso floatForm.Visible Then
            floatForm.Top = top
        End If

        If floatForm IsNot Nothing Then floatForm.ResumeLayout()
        If ((floatForm IsNot Nothing AndAlso floatForm.Visible) And IsAnyFloatingPanelResized = False) Then
            pnlIndices.Height = top + 23
            IsAnyFloatingPanelResized = True
        Else
            pnlIndices.Height = top
        End If

        If IsAnyFloatingPanelResized Then pnlIndices.Height = top + 23

        pnlIndices.Refresh()
    End Sub

    ''' <summary>
    ''' One instance is kept and shown again until it is disposed.
    ''' </summary>
    Private Sub LoadStarMf()
        If frmstarmfObj Is Nothing OrElse frmstarmfObj.IsDisposed Then
            frmstarmfObj = New frmStarMF
        End If
        frmstarmfObj.MdiParent = Me

        frmstarmfObj.Show()
    End Sub

    Private Sub SIPOrderMF()
        Dim objMFSIP As New frmMFSIP
        objMFSIP.ShowDialog()
    End Sub

    ''' <summary>
    ''' RemoveHandler before AddHandler keeps a handler from being attached twice. When the OFS
    ''' window is already open, IsFormAlreadyOpen is called for it and no new window is made.
    ''' </summary>
    Public Sub OFS_Clicked()
        If objOFS Is Nothing OrElse objOFS.IsDisposed Then
            objOFS = New frmOFS
            objOFS.MdiParent = Me
            RemoveHandler objOFS.OrderSent, AddressOf HideOrderEntryControl
            AddHandler objOFS.OrderSent, AddressOf HideOrderEntryControl
            RemoveHandler objOFS.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            AddHandler objOFS.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
            objOFS.Show()
            objOFS.Invalidate()
        Else
            IsFormAlreadyOpen(GetType(frmOFS), True, False, False)
        End If
    End Sub

    Private frmActWatch As frmActionwatch

    ''' <summary>
    ''' The scripts-added handler is re-attached only when a new action watch window is made. The
    ''' window is owned by SearchForm and kept topmost, so it stays above the search window.
    ''' </summary>
    Public Sub ActionWatch_Clicked()
        If (frmActWatch Is Nothing) OrElse (frmActWatch.IsDisposed) Then
            RemoveHandler frmMultiLegMW.OnScriptsAdded, AddressOf ScriptsAdded
            AddHandler frmMultiLegMW.OnScriptsAdded, AddressOf ScriptsAdded

            frmActWatch = New frmActionwatch
        End If
        If CType(frmActWatch, Form).Owner Is Nothing Then CType(frmActWatch, Form).Owner = SearchForm
        CType(frmActWatch, Form).TopMost = True
        frmActWatch.Show()
        frmActWatch.Activate()

        CType(frmActWatch, Form).BringToFront()
    End Sub
    Private Sub ScriptsAdded(ByVal parameters As String)
        ' Contracts are passed on only while the action watch window is open; otherwise they are
        ' dropped.
        If Not (frmActWatch Is Nothing) AndAlso Not (frmActWatch.IsDisposed) Then
            frmActWatch.LoadContracts(parameters)
        End If
    End Sub
    Public Sub CorporateInfoAnalysis_Clicked()


        frmCorporateInfoAnalysis_Click(Nothing)

    End Sub

    ''' <summary>
    ''' An already open window is fetched rather than created. A new one becomes an MDI child only
    ''' when IndividualScriptLimitInTabs is set; otherwise it opens as a top-level window.
    ''' </summary>
    Private Sub ListGappingUpToday()
        Dim frm As frmListGappingUpToday
        If IsFormAlreadyOpen(GetType(frmListGappingUpToday), True, False, False) Then
            frm = GetFormObject(GetType(frmListGappingUpToday))
        Else
            frm = New frmListGappingUpToday
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub
    Private Sub ListGappingDownToday()
        Dim frm As frmListGappingDownToday
        If IsFormAlreadyOpen(GetType(frmListGappingDownToday), True, False, False) Then
            frm = GetFormObject(GetType(frmListGappingDownToday))
        Else
            frm = New frmListGappingDownToday
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub
    Private Sub BullishStockForToday()
        Dim frm As frmBullish
        If IsFormAlreadyOpen(GetType(frmBullish), True, False, False) Then
            frm = GetFormObject(GetType(frmBullish))
        Else
            frm = New frmBullish
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub
    Private Sub BarishStockForToday()
        Dim frm As frmBearish
        If IsFormAlreadyOpen(GetType(frmBearish), True, False, False) Then
            frm = GetFormObject(GetType(frmBearish))
        Else
            frm = New frmBearish
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub
    Private Sub MarketStatistics()
        ' The market statistics window is kept in SearchMarketStatForm and reused. A minimized one
        ' is restored to Normal with a sizable border before it is shown.
        If SearchMarketStatForm IsNot Nothing Then
            FormatControl(SearchMarketStatForm, 8)

            If SearchMarketStatForm.WindowState = FormWindowState.Minimized Then
                SearchMarketStatForm.WindowState = FormWindowState.Normal
                SearchMarketStatForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            End If

            SearchMarketStatForm.Show()
            SearchMarketStatForm.Activate()
        Else
            SearchMarketStatForm = New Search.frmMarketStatistics
            If IndividualScriptLimitInTabs Then
                SearchMarketStatForm.MdiParent = Me
            End If
            FormatControl(SearchMarketStatForm, 8)

            If SearchMarketStatForm.WindowState = FormWindowState.Minimized Then
                SearchMarketStatForm.WindowState = FormWindowState.Normal
                SearchMarketStatForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            End If
            SearchMarketStatForm.Show()
            SearchMarketStatForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other list windows, a new 52-week window is never made an MDI child.
    ''' </summary>
    Private Sub Stocks52WeekHighLow()
        Dim frm As frmNew52HidhlowReport
        If IsFormAlreadyOpen(GetType(frmNew52HidhlowReport), True, False, False) Then
            frm = GetFormObject(GetType(frmNew52HidhlowReport))
        Else
            frm = New frmNew52HidhlowReport
            frm.Show()
            frm.Activate()
        End If

    End Sub

    Private Sub StocksGainingMomentum()
        Dim frm As frmListStocksGainingMomentum
        If IsFormAlreadyOpen(GetType(frmListStocksGainingMomentum), True, False, False) Then
            frm = GetFormObject(GetType(frmListStocksGainingMomentum))
        Else
            frm = New frmListStocksGainingMomentum
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub

    Private Sub StocksLoosingMomentum()
        Dim frm As frmListStocksLoosingMomentum
        If IsFormAlreadyOpen(GetType(frmListStocksLoosingMomentum), True, False, False) Then
            frm = GetFormObject(GetType(frmListStocksLoosingMomentum))
        Else
            frm = New frmListStocksLoosingMomentum
            If IndividualScriptLimitInTabs Then
                frm.MdiParent = Me
            End If
            frm.Show()
            frm.Activate()
        End If
    End Sub

    Private Sub DownloadProductHelp()
        Try
            Dim frmDownload As New frmDownloadProductHelp
            frmDownload.ShowDialog()
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀶큤() & ex.Message)
        End Try
    End Sub

    Private Sub Open6A_7AForm()
        Try
            Dim _6A_7APage As frm6A_7A

            If IsFormAlreadyOpen(GetType(frm6A_7A), True, False, False) Then
                ' The open instance is looked up in OpenForms by the a.fn.쿼크() key and cast to
                ' GUI.cmpForm before being refreshed and shown.
                _6A_7APage = CType(OpenForms(a.fn.쿼크()), GUI.cmpForm)
                _6A_7APage.SetFormDetails()
                _6A_7APage.Show()
                _6A_7APage.Visible = True
                _6A_7APage.Invalidate()
            Else
                Me.Cursor = Cursors.WaitCursor
                _6A_7APage = New frm6A_7A

                If IndividualScriptLimitInTabs Then
                    If _6A_7APage.Owner Is Nothing Then
                        _6A_7APage.Owner = SearchForm
                    End If

                End If
                _6A_7APage.SetFormDetails()
                _6A_7APage.Visible = True

                ' An exception from Show is ignored, and focus still moves to objRefreshDDR.
                Try
                    _6A_7APage.Show()
                Catch ex As Exception

                End Try

                _6A_7APage.objRefreshDDR.Focus()
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀶퀙() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Kills every process with the a.fn.퀶큙() name whose executable folder equals this program's
    ''' startup folder. The folder is the module path up to its last a.fn.큁(). An exception for any
    ''' process ends the loop for the rest.
    ''' </summary>
    Private Sub Close_Applications()
        Try
            Dim myProcesses() As Process = _
                System.Diagnostics.Process.GetProcessesByName(a.fn.퀶큙())
            Dim j As Integer = 0
            For j = 0 To myProcesses.Length - 1
                Dim mProcessPath As String = myProcesses(j).MainModule.FileName.Substring(0, myProcesses(j).MainModule.FileName.LastIndexOf(a.fn.큁()))
                If mProcessPath = Application.StartupPath Then
                    myProcesses(j).Kill()
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀶큡() & ex.Message)
        End Try

    End Sub

    Private Sub OpenMstarReportForm()
        Try
            Dim mstarobj As frmReportStarMF
            ' When exporting to Excel, a fresh window that is not an MDI child is made each time;
            ' otherwise only one tabbed instance opens.
            If Not Savetoexcel Then
                If IsFormAlreadyOpen(GetType(frmReportStarMF), True, False, False) Then Exit Sub
                mstarobj = New frmReportStarMF
                mstarobj.MdiParent = Me
                mstarobj.IS_OpenInTab = True
            Else
                mstarobj = New frmReportStarMF
            End If
            If Not mstarobj.IsDisposed Then
                mstarobj.Show()
                mstarobj.OpenReport()
            End If
        Catch ex As Exception
            Logger.WriteLog("OpenMstarReportForm : " & ex.Message)
        End Try
    End Sub

    Private Sub QueueMessage(ByVal message As String)
        BeginQueueUpdate()
        msgQueue.Enqueue(message)
        EndQueueUpdate()
    End Sub

    ''' <summary>
    ''' Runs the cleanup on a thread-pool task and does not wait for it; every error is swallowed
    ''' inside the task.
    ''' </summary>
    Private Sub StartCleanup()
        System.Threading.Tasks.Task.Factory.StartNew(New System.Action(AddressOf CleanupStartupFolder))
    End Sub

    Private Sub CleanupStartupFolder()
        Try
            Dim startupFolder As String = Windows.Forms.Application.StartupPath
            If Directory.Exists(startupFolder) Then DeleteFilesRecursive(startupFolder)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the files in this folder that end with one of the three suffixes, then walks the
    ''' subfolders depth first. An exception stops the rest of the walk.
    ''' </summary>
    Private Sub DeleteFilesRecursive(ByVal folderPath As String)
        For Each filePath As String In Directory.GetFiles(folderPath)
            If filePath.EndsWith(a.fn.퀶큳()) OrElse filePath.EndsWith(a.fn.퀶큪()) OrElse filePath.EndsWith(a.fn.퀶퀽()) Then File.Delete(filePath)
        Next
        For Each subFolder As String In Directory.GetDirectories(folderPath)
            DeleteFilesRecursive(subFolder)
        Next
    End Sub

    ''' <summary>
    ''' Paints the whole background of each menu item, DodgerBlue when it is selected and Red
    ''' otherwise; any painting error is ignored.
    ''' </summary>
    Public Class MyRenderer : Inherits ToolStripProfessionalRenderer

        Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As ToolStripItemRenderEventArgs)

            Try
                Dim bounds As New Rectangle(Point.Empty, e.Item.Size)

                Dim selectedColors As Color = IIf(e.Item.Selected, Color.DodgerBlue, Color.Red)

                Using selectedBrush As New SolidBrush(selectedColors)

                    e.Graphics.FillRectangle(selectedBrush, bounds)

                End Using

            Catch ex As Exception

            End Try
        End Sub

    End Class
    Private Sub ChangeMsgBoardFont(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.FontDialog1.ShowColor = False
        Me.FontDialog1.ShowApply = False
        Me.FontDialog1.ShowEffects = False
        Me.FontDialog1.ShowHelp = False
        Me.FontDialog1.AllowVerticalFonts = False
        ' Loads gcurrentfontstr, which is read here as comma-separated name, size and style so
        ' that the dialog opens on the current font.
        readMsgBoardFontFileString()

        If gcurrentfontstr IsNot Nothing Then
            Dim splitstr() As String = gcurrentfontstr.Split(","c)
            Me.FontDialog1.Font = New Font(splitstr(0), CSng(splitstr(1)), CSng(splitstr(2)), GraphicsUnit.Point)
        End If

        ' Any result other than Cancel saves the font and makes it the new message board font in
        ' gnewfont.
        If Me.FontDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

            changefont = Me.FontDialog1.Font.ToString
            changefontname = Me.FontDialog1.Font.Name
            changefontsize = Me.FontDialog1.Font.Size
            changefontstyle = Me.FontDialog1.Font.Style
            gcurrentfontstr = changefontname & a.fn.퀘큱() & changefontsize & a.fn.퀘큱() & changefontstyle
            createMsgBoardFontFile(gcurrentfontstr)
            gnewfont = gcurrentfontstr
        End If

    End Sub

    ''' <summary>
    ''' Writes the font string to a file named from the user id and a.fn.퀶큈() in the startup folder,
    ''' after first creating a folder named by the user id. Errors are logged.
    ''' </summary>
    Public Sub createMsgBoardFontFile(ByVal changefontstring As String)
        Dim FileName As String = Windows.Forms.Application.StartupPath & a.fn.큁() & CStr(objUserInformation.UserId) & a.fn.퀶큈()
        Dim fs As FileStream = Nothing
        Try

            If Not (Directory.Exists(Windows.Forms.Application.StartupPath & a.fn.큁() & CStr(objUserInformation.UserId))) Then
                Directory.CreateDirectory(Windows.Forms.Application.StartupPath & a.fn.큁() & CStr(objUserInformation.UserId))
            End If
            ' Constructing the StreamWriter creates or empties the file, so the File.Exists check
            ' that follows is True and the first branch writes the text.
            Dim sw As New StreamWriter(FileName)
            If System.IO.File.Exists(FileName) Then
                sw.Write(changefontstring)
                sw.Close()
            Else
                fs = System.IO.File.Create(FileName)
                sw.Write(changefontstring)
                sw.Close()
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀶큘() & ex.Message)
        End Try

    End Sub
    Private Sub OpenActiveExchangeNews(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Focus returns whether the combo box took the focus, so intexchnews is 1 only when it
        ' did.
        If ToolStripComboBox2.Focus = True Then intexchnews = 1 Else intexchnews = 0
    End Sub
    ''' <summary>
    ''' Cuts, without rounding, the text of Value.ToString at the first a.fn.퀈퀞(). The fraction is
    ''' padded with a.fn.퀒() or trimmed to decimalPosition characters. Any exception is logged and
    ''' gives a.fn.퀈().
    ''' </summary>
    Public Function TruncateNumber(ByVal Value As Double, ByVal decimalPosition As Integer) As String
        Try


            ' Zero returns a.fn.퀝큊() followed by decimalPosition copies of a.fn.퀒(), so a
            ' decimalPosition of 3 appends 3 copies.
            If Value = 0 Then
                Dim zero As String = a.fn.퀝큊()
                Dim i As Integer
                For i = 1 To decimalPosition
                    zero = zero & a.fn.퀒()
                Next
                Return zero
            End If


            Dim intIndex As Integer = -1

            intIndex = Value.ToString.IndexOf(a.fn.퀈퀞())

            Dim decPart As String = a.fn.퀒()
            If intIndex >= 0 Then
                decPart = Value.ToString.Substring(intIndex + 1, Value.ToString.Length - intIndex - 1)
            End If

            ' A 1-character fraction with decimalPosition 3 gains 2 copies of a.fn.퀒(). A
            ' 4-character fraction with decimalPosition 2 keeps its first 2 characters and drops
            ' the rest.
            If decPart.Length < decimalPosition Then
                Dim remininglength As Integer = decimalPosition - decPart.Length
                For i As Integer = 1 To remininglength
                    decPart = decPart & a.fn.퀒()
                Next
            Else
                decPart = decPart.Substring(0, decimalPosition)
            End If
            Dim intNumberNotRequired As Double = 0

            If intIndex >= 0 Then
                ' The text before the separator is converted implicitly to a Double, so the
                ' integer part is read back as a number.
                intNumberNotRequired = Value.ToString.Substring(0, intIndex)
            Else
                intNumberNotRequired = Value
            End If


            intIndex = intNumberNotRequired.ToString.IndexOf(a.fn.퀈퀞())
            Dim Valuefinal As String = a.fn.퀈()
            ' The result is built only when the integer part's text has no separator; otherwise
            ' Valuefinal stays a.fn.퀈().
            If intIndex = -1 Then
                ' CStr(0) loses the sign of a value between -1 and 0, so "-0" is written
                ' explicitly in that case.
                Valuefinal = If(Value < 0 AndAlso intNumberNotRequired = 0, "-0", CStr(intNumberNotRequired)) & a.fn.퀈퀞() & decPart
            End If
            Return Valuefinal
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀖퀾() & ex.Message)
            Logger.WriteLog(a.fn.퀖퀾() & ex.StackTrace)
        End Try
        Return a.fn.퀈()
    End Function


End Class
