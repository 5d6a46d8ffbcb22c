' Opens or brings forward the order-entry screens (trade books, limits, margins, searches,
' deposits, activity log, password dialogs) from menu and key events, and downloads and unpacks
' the SLB position archive. Most openers follow one pattern: reuse a form found by IsFormOpen,
' IsFormAlreadyOpen or the objWindow table, or else create it, give it gobjMDI as Owner when
' glngCallPlacement is True, and show it. Several openers first check whether the active MDI child
' is a frmMasters and, if so, switch that container to the matching child screen instead of
' opening a separate window. The download path runs DownloadSLBPOSData, then UnZip_SLBPOS_Data,
' which extracts beside the executable and hands the resulting file to a late-bound command
' object. Option Strict Off is what lets those late-bound calls on Object compile.
Option Strict Off

Imports System.Configuration
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.IO
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

    ' Public Prop
#Region "closing Show"
    ''' <summary>
    ''' Re-entry guard for OpenTradeBook: True while an open is in progress, so a second key press
    ''' arriving during that time returns at once instead of building a second trade book.
    ''' </summary>
    Public mblnOpenTradeBookLock As Boolean
#End Region





#Region " Menu Event Functions "
    ''Open TradeBook
    Public Sub OpenTradeBook(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' Set before the Try and cleared only after it, so the flag is released on every path that
        ' gets past this check, including one whose exception was caught and logged.
        If mblnOpenTradeBookLock = True Then
            Exit Sub
        Else
            mblnOpenTradeBookLock = True
        End If
        Try
            ' When the active MDI child is the frmMasters container, the trade book is shown as a
            ' child screen inside it, and none of the standalone frmOBTradeBook logic runs.
            If Not gobjMDI.ActiveMdiChild Is Nothing AndAlso gobjMDI.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                Dim lobjMaster As frmMasters = CType(IsFormOpen(GetType(frmMasters)), frmMasters)
                If Not lobjMaster Is Nothing Then
                    lobjMaster.ActivateChildForm(enmScreens.TradeBook)
                    lobjMaster.Activate()
                    lobjMaster = Nothing
                End If
            ElseIf frmOBTradeBook IsNot Nothing Then
                ' A minimized form is restored and given a sizable border before SetFormDetails
                ' runs, so that call works on a normal window.
                If frmOBTradeBook.WindowState = FormWindowState.Minimized Then
                    frmOBTradeBook.WindowState = FormWindowState.Normal
                    frmOBTradeBook.FormBorderStyle = FormBorderStyle.Sizable
                End If
                frmOBTradeBook.SetFormDetails()
                ' The minimized check is repeated after SetFormDetails, so the form is in Normal
                ' state before Show whatever that call did to it.
                If frmOBTradeBook.WindowState = FormWindowState.Minimized Then frmOBTradeBook.WindowState = FormWindowState.Normal
                frmOBTradeBook.Show()
                ' Both branches force full opacity, bring the form to the front and activate it;
                ' the hidden branch also makes it visible, so a form hidden earlier returns
                ' looking the same as one that was already showing.
                If Not frmOBTradeBook.Visible Then
                    frmOBTradeBook.Opacity = 100
                    frmOBTradeBook.Visible = True
                    frmOBTradeBook.BringToFront()
                    frmOBTradeBook.Activate()
                Else
                    frmOBTradeBook.Opacity = 100
                    frmOBTradeBook.BringToFront()
                    frmOBTradeBook.Activate()
                End If
                frmOBTradeBook.Visible = True
                ' An existing book is refreshed and searched again, so reopening it shows current
                ' trades instead of the results it held before.
                frmOBTradeBook.RefreshControls()
                frmOBTradeBook.FindTrade(True, True)
            Else
                Me.Cursor = Cursors.WaitCursor
                ' The new form is stored in frmOBTradeBook, so the next call takes the reuse
                ' branch above instead of creating another window.
                frmOBTradeBook = New frmListTrades
                If glngCallPlacement = True Then
                    If frmOBTradeBook.Owner Is Nothing Then frmOBTradeBook.Owner = gobjMDI
                End If
                ' Errors while showing are swallowed here so that SetPrefix and the initial
                ' FindTrade below still run on the new form.
                Try
                    frmOBTradeBook.SetFormDetails()
                    frmOBTradeBook.Show()
                    If Not frmOBTradeBook.Visible Then
                        frmOBTradeBook.Opacity = 100
                        frmOBTradeBook.Visible = True
                        frmOBTradeBook.BringToFront()
                        frmOBTradeBook.Activate()
                    Else
                        frmOBTradeBook.Opacity = 100
                        frmOBTradeBook.BringToFront()
                        frmOBTradeBook.Activate()
                    End If
                    frmOBTradeBook.Visible = True
                Catch ex As Exception

                End Try
                frmOBTradeBook.SetPrefix(True)
                frmOBTradeBook.FindTrade(True, True)
            End If
        Catch ex As Exception
            Logger.WriteLog(C_SPACE_CHAR & ex.Message)
            Logger.WriteLog(C_SPACE_CHAR & ex.StackTrace)
        End Try

        ' Restoring the cursor and releasing the lock sit outside the Try, so they run after both
        ' the success path and a logged exception.
        Me.Cursor = Cursors.Default
        mblnOpenTradeBookLock = False
    End Sub
    ''Open Institutional TradeBook
    Public Sub OpenInstitutionalTradeBook(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Dim tradeBook As frmInstitutionalClients
        ' When the form counts as open, it is looked up first by type and then, as a fallback, in
        ' the objWindow table under the default institutional grouping key; either way it is
        ' refreshed and searched again instead of recreated.
        If IsFormAlreadyOpen(GetType(frmInstitutionalClients), True, False, False) Then
            tradeBook = CType(IsFormOpen(GetType(frmInstitutionalClients)), frmInstitutionalClients)
            If tradeBook Is Nothing Then
                tradeBook = CType(objWindow.Item(C_DEFAULT_INSTITUTIONAL_CLIENT_GROUPING), frmInstitutionalClients)
            End If
            tradeBook.RefreshControls()
            tradeBook.FindTrades(True, True)
        Else
            Me.Cursor = Cursors.WaitCursor
            tradeBook = New frmInstitutionalClients
            If glngCallPlacement = True Then
                If tradeBook.Owner Is Nothing Then tradeBook.Owner = gobjMDI
            End If
            Try
                ' A new institutional book is made an MDI child of this window with IS_OpenInTab
                ' False, so it opens as its own child window rather than a tab.
                tradeBook.MdiParent = Me
                tradeBook.IS_OpenInTab = False
                tradeBook.Visible = True
                tradeBook.Show()
            Catch ex As Exception
            End Try
            tradeBook.SetPrefix(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub
    'SLBTradeBook
    Public Sub OpenSLBTradeBook(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Try
            ' The inner Try isolates the frmMasters check: if it throws, the error is dropped and
            ' the standalone SLB trade book path below still runs.
            Try

                If Not gobjMDI.ActiveMdiChild Is Nothing Then
                    If gobjMDI.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                        Dim lobjMaster As frmMasters = CType(IsFormOpen(GetType(frmMasters)), frmMasters)
                        If Not lobjMaster Is Nothing Then
                            lobjMaster.ActivateChildForm(enmScreens.TradeBook)
                            lobjMaster.Activate()
                            lobjMaster = Nothing
                        End If
                        ' Leaving here skips the standalone form entirely once the frmMasters
                        ' container has taken the request.
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
            ' The reuse lookup mirrors the institutional book: by type first, then the objWindow
            ' entry under C_SLB_TRADE_BOOK.
            If IsFormAlreadyOpen(GetType(frmListSLBTrades), True, False, False) Then
                Dim tradeBook = CType(IsFormOpen(GetType(frmListSLBTrades)), frmListSLBTrades)
                If tradeBook Is Nothing Then
                    tradeBook = CType(objWindow.Item(C_SLB_TRADE_BOOK), frmListSLBTrades)
                End If
                tradeBook.SetFormDetails()
                tradeBook.Show()
                tradeBook.Visible = True
                tradeBook.RefreshControls()
                tradeBook.FindTrade(True, True)
                Exit Sub
            Else
                Me.Cursor = Cursors.WaitCursor
                Dim tradeBook = New frmListSLBTrades
                If glngCallPlacement = True Then
                    If tradeBook.Owner Is Nothing Then tradeBook.Owner = gobjMDI
                End If
                ' As with the main trade book, a failure while showing is swallowed so SetPrefix
                ' still runs on the new form.
                Try
                    tradeBook.SetFormDetails()
                    tradeBook.Show()
                    tradeBook.Visible = True
                Catch ex As Exception
                End Try
                tradeBook.SetPrefix(True)
            End If
        Catch ex As Exception
            Logger.WriteLog(ST_SPACE_CHAR + ex.Message)
            Logger.WriteLog(ST_SPACE_CHAR + ex.StackTrace)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    'SLBOpenInterest
    Private Sub SLBOpenInterest(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Only one SLB open-interest window is allowed; when one is already open, nothing new is
        ' created.
        If IsFormAlreadyOpen(GetType(frmListSLBOI), True, False, False) Then
            Return
        End If
        Dim tradeBook As New frmListSLBOI
        tradeBook.IS_OpenInTab = False
        If glngCallPlacement = True Then
            If tradeBook.Owner Is Nothing Then tradeBook.Owner = gobjMDI
        End If
        ' Unlike the security and contract searches, which set IS_MWLinked False, this form is
        ' opened with IS_MWLinked True.
        tradeBook.IS_MWLinked = True
        tradeBook.SetFormDetails()
        tradeBook.Show()
    End Sub
    'SLBMarketData
    Private Sub SLBMarketData(ByVal e As System.Windows.Forms.KeyEventArgs)
        If IsFormAlreadyOpen(GetType(frmSLBMarketData), True, False, False) Then
            Return
        End If
        Dim tradeBook As New frmSLBMarketData
        ' The MDI parent is set only when glngCallPlacement is True, so otherwise the market-data
        ' form opens as a top-level window.
        If glngCallPlacement = True Then
            If tradeBook.Owner Is Nothing Then tradeBook.Owner = gobjMDI
            tradeBook.MdiParent = Me
        End If
        tradeBook.WindowState = FormWindowState.Normal
        tradeBook.Show()
        ' OpenReport runs after Show, on a form that is already displayed.
        tradeBook.OpenReport()
    End Sub

    Private Sub frmDownload_SLBPOS_Data(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Thin key-event entry point to the download; the event argument is not used.
        DownloadSLBPOSData()
    End Sub

    ''' <summary>
    ''' Downloads the SLB position archive into the startup folder and passes it to
    ''' UnZip_SLBPOS_Data. Any exception is logged with C_SLBPOS_ERROR and stops the process, and
    ''' the Finally block closes the response and both streams.
    ''' </summary>
    Private Sub DownloadSLBPOSData()
        Dim oRes As System.Net.HttpWebResponse = Nothing
        Dim oResStream As System.IO.Stream = Nothing
        Dim oFileStream As System.IO.FileStream = Nothing
        Try
            Dim strDownloadUrl As String = String.Empty
            Dim objAppReader As New System.Configuration.AppSettingsReader
            Dim startWith As String = C_SBLPOS_FILE_NAME
            Dim strFileName As String = String.Empty
            ' Only the first matching CSV is deleted. Its name stays in strFileName and is handed
            ' to the unzip step, which passes that same name on after extraction, or the first
            ' extracted entry's name when it is empty. When no file matches, strFileName stays
            ' empty.
            Dim filesInFolder As String() = IO.Directory.GetFiles(Application.StartupPath, startWith & C_DOT & C_CSV_FILE,
                                                    IO.SearchOption.TopDirectoryOnly)
            For Each fileName As String In filesInFolder
                strFileName = IO.Path.GetFileName(fileName)
                If strFileName.StartsWith(startWith) Then
                    System.IO.File.Delete(Application.StartupPath & C_BACK_SLASH & strFileName)
                    Exit For
                End If
            Next

            Dim oExcep As System.Net.HttpWebRequest
            strDownloadUrl = C_SLB_POS_DOWNLOAD_URL
            Dim strDestinationFile As String = Application.StartupPath & C_DEST_SLB_POS_FILE_NAME

            oExcep = System.Net.HttpWebRequest.Create(strDownloadUrl)

            oRes = oExcep.GetResponse()

            oResStream = oRes.GetResponseStream()

            ' ContentLength is -1 when the server sends no length. In that case bBuffer(-1) is an
            ' empty array, the counted loop below never runs, and the whole body is copied by the
            ' chunked loop further down.
            Dim iResSize As Integer = oRes.ContentLength

            ' A VB array bound is the last index, so this allocates iResSize + 1 bytes. For
            ' example, with ContentLength 5000 the buffer holds 5001 bytes, and the loop stops
            ' after 5000 because Read then returns 0.
            Dim bBuffer(iResSize) As Byte
            Dim iNumBytesToRead As Integer = bBuffer.Length
            Dim iNumBytesRead As Integer = 0
            While (iNumBytesToRead > 0)
                Dim iNumBytesJustRead As Integer = oResStream.Read(bBuffer, iNumBytesRead, iNumBytesToRead)
                ' Read may return fewer bytes than asked; the loop advances the offset by what
                ' arrived and stops early when the stream ends, so only iNumBytesRead bytes are
                ' written.
                If iNumBytesJustRead = 0 Then
                    Exit While
                End If
                iNumBytesRead += iNumBytesJustRead
                iNumBytesToRead -= iNumBytesJustRead
            End While

            oFileStream = New System.IO.FileStream(strDestinationFile,
                        System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)

            oFileStream.Write(bBuffer, 0, iNumBytesRead)
            ' Runs only for a response of unknown length: the body is copied in 1024-byte chunks
            ' until Read returns 0.
            If iResSize < 0 Then
                Dim bChunk(1023) As Byte
                Dim iChunkRead As Integer = oResStream.Read(bChunk, 0, bChunk.Length)
                While iChunkRead > 0
                    oFileStream.Write(bChunk, 0, iChunkRead)
                    iChunkRead = oResStream.Read(bChunk, 0, bChunk.Length)
                End While
            End If

            ' The streams are closed before unzipping so the archive is fully flushed and released
            ' before UnZip_SLBPOS_Data opens it for reading. The Finally block closes them again,
            ' which Stream.Close allows.
            oResStream.Close()
            oFileStream.Close()
            UnZip_SLBPOS_Data(strDestinationFile, C_BLANK, 1024, strFileName)
        Catch ex As Exception
            Logger.WriteLog(C_SLBPOS_ERROR + ex.Message)
        Finally
            If Not oFileStream Is Nothing Then oFileStream.Close()
            If Not oResStream Is Nothing Then oResStream.Close()
            If Not oRes Is Nothing Then oRes.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Extracts each archive entry into the startup folder, overwriting existing files. Then it
    ''' passes the full path of fileName to the late-bound command object's
    ''' Connection.ExecuteReader. DstFile is not used. The Finally block deletes the downloaded
    ''' archive at the C_DEST_SLB_POS_FILE_NAME path, which is the SrcFile passed by
    ''' DownloadSLBPOSData.
    ''' </summary>
    Public Sub UnZip_SLBPOS_Data(ByVal SrcFile As String, ByVal DstFile As String, ByVal BufferSize As Integer, ByVal fileName As String)
        Dim objFilestream As New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim objInStream As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(objFilestream)

        Dim objOutputStream As System.IO.FileStream = Nothing
        Try
            ' Buffer(BufferSize - 1) gives exactly BufferSize bytes; the download passes 1024.
            Dim Read As Integer, Buffer(BufferSize - 1) As Byte
            Dim strBaseFolder As String = Path.GetFullPath(Application.StartupPath & C_BACK_SLASH)
            Dim theEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry = objInStream.GetNextEntry
            While Not theEntry Is Nothing
                Try
                    ' Each entry name is resolved to a full path under the startup folder. An
                    ' entry whose resolved path does not begin with that folder, for example one
                    ' whose name starts with "..\", is logged and ends extraction of the whole
                    ' archive. The Finally block still runs, deleting the archive.
                    Dim strEntryPath As String = Path.GetFullPath(Application.StartupPath & C_BACK_SLASH & theEntry.Name)
                    If Not strEntryPath.StartsWith(strBaseFolder, StringComparison.OrdinalIgnoreCase) Then
                        Logger.WriteLog(C_SLBPOS_UNZIP_ERROR + theEntry.Name)
                        Exit Sub
                    End If
                    ' Only one output stream is open at a time: the previous entry's file is
                    ' closed before the next one is created.
                    If Not objOutputStream Is Nothing Then objOutputStream.Close()
                    objOutputStream = New FileStream(strEntryPath, FileMode.Create, FileAccess.Write)
                    ' When the caller found no earlier CSV, fileName becomes the first entry's
                    ' name. Later entries leave it unchanged, so only that first entry is handed
                    ' to the command below.
                    If String.IsNullOrEmpty(fileName) Then fileName = theEntry.Name
                    Do
                        Read = objInStream.Read(Buffer, 0, Buffer.Length)
                        ' The final Read returns 0, so the last Write copies nothing; the loop
                        ' ends once the current entry is exhausted.
                        objOutputStream.Write(Buffer, 0, Read)
                    Loop Until Read <= 0
                    theEntry = objInStream.GetNextEntry
                Catch ex As Exception
                    ' A failure on any entry logs that entry's name and abandons the rest; the
                    ' command step below is skipped.
                    Logger.WriteLog(C_SLBPOS_UNZIP_ERROR + theEntry.Name)
                    Exit Sub
                End Try
            End While
            ' The streams are closed before the command runs, so the extracted file is no longer
            ' held open for writing. The Finally block closes them again.
            If Not objInStream Is Nothing Then objInStream.Close()
            If Not objOutputStream Is Nothing Then objOutputStream.Close()
            If Not objFilestream Is Nothing Then objFilestream.Close()
            Dim CM As Object = Nothing
            Dim CM2 As Object = Nothing
            Dim strSQL As String = C_BLANK
            ' CM is typed Object, so CommandTimeout and Connection.ExecuteReader are resolved at
            ' run time through late binding.
            CM = CreateObject(C_SQL_CMD, C_BLANK)
            CM.CommandTimeout = True
            CM2 = CM.Connection.ExecuteReader(Application.StartupPath & C_BACK_SLASH & fileName.ToString())
            CM2.Close()

        Catch ex As Exception
            Logger.WriteLog(C_SLBPOS_ERROR + ex.Message)
        Finally
            If Not objInStream Is Nothing Then objInStream.Close()
            If Not objOutputStream Is Nothing Then objOutputStream.Close()
            If Not objFilestream Is Nothing Then objFilestream.Close()
            If (File.Exists(Application.StartupPath & C_DEST_SLB_POS_FILE_NAME)) Then System.IO.File.Delete(Application.StartupPath & C_DEST_SLB_POS_FILE_NAME)
        End Try
    End Sub

    'Open Right Limits
    Public Sub OpenRightLimits(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs, Optional ByVal pstrID As String = "")
        ' Right-limits keeps a single window: a disposed or missing instance is replaced. Whether
        ' new or reused, it is reattached to this MDI parent and shown each time.
        Dim lobjFrmRightLimits As frmListRightLimits = CType(IsFormOpen(GetType(frmListRightLimits)), frmListRightLimits)
        If lobjFrmRightLimits Is Nothing OrElse lobjFrmRightLimits.IsDisposed Then
            lobjFrmRightLimits = New frmListRightLimits
            If glngCallPlacement = True Then
                If lobjFrmRightLimits.Owner Is Nothing Then lobjFrmRightLimits.Owner = gobjMDI
            End If
            lobjFrmRightLimits.WindowState = FormWindowState.Normal
        End If
        lobjFrmRightLimits.MdiParent = Me
        lobjFrmRightLimits.Show()
        ' The ID is applied after Show and again through IsOpenRightLimit after Activate, so an
        ' existing window receives the new ID. The default empty string is passed through
        ' unchanged.
        lobjFrmRightLimits.SetIDToRightLimit = pstrID
        lobjFrmRightLimits.Activate()
        lobjFrmRightLimits.IsOpenRightLimit = pstrID
    End Sub

    Private Sub UserLimit(ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    'Exchange Limit
    Private Sub ExchangeLimit(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lobjFrmExchangeLimit As frmExchangeLimit = CType(IsFormOpen(GetType(frmExchangeLimit)), frmExchangeLimit)
        ' Same reuse-or-create rule as right limits, but no MdiParent is set, so the form keeps
        ' whatever parent it already had.
        If lobjFrmExchangeLimit Is Nothing OrElse lobjFrmExchangeLimit.IsDisposed Then
            lobjFrmExchangeLimit = New frmExchangeLimit
            If glngCallPlacement = True Then
                If lobjFrmExchangeLimit.Owner Is Nothing Then lobjFrmExchangeLimit.Owner = gobjMDI
            End If
            lobjFrmExchangeLimit.WindowState = FormWindowState.Normal
        End If
        lobjFrmExchangeLimit.Show()
        lobjFrmExchangeLimit.Activate()
    End Sub

    'Security search
    Private Sub SecuritySearch(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lobjFrmSecurity As Search.frmSecurity
        ' Unlike the other IsFormAlreadyOpen calls here, this one passes True as the fourth
        ' argument. An open search window only has its panel reset, and a new one gets the 8.25
        ' font size and IS_MWLinked False.
        If IsFormAlreadyOpen(GetType(Search.frmSecurity), True, False, True) Then
            lobjFrmSecurity = CType(IsFormOpen(GetType(Search.frmSecurity)), Search.frmSecurity)
            lobjFrmSecurity.ResetSearchPanel()
        Else
            lobjFrmSecurity = New Search.frmSecurity
            If glngCallPlacement = True Then
                If lobjFrmSecurity.Owner Is Nothing Then lobjFrmSecurity.Owner = gobjMDI
            End If
            SetFormFontSize(lobjFrmSecurity, 8.25D)
            lobjFrmSecurity.IS_MWLinked = False
            lobjFrmSecurity.Show()
        End If
    End Sub

    ''OpenRMS
    Public Sub OpenRMS(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        Try

            ' As in the trade book openers, a frmMasters container takes the request by switching
            ' to its UserMarginDetail child. The bare Catch lets any error here fall through to
            ' the standalone window.
            If Not gobjMDI.ActiveMdiChild Is Nothing Then
                If gobjMDI.ActiveMdiChild.GetType IsNot Nothing Then
                    If gobjMDI.ActiveMdiChild.GetType Is GetType(frmMasters) Then
                        Dim lobjMaster As frmMasters = CType(IsFormOpen(GetType(frmMasters)), frmMasters)
                        If Not lobjMaster Is Nothing Then
                            lobjMaster.ActivateChildForm(enmScreens.UserMarginDetail)
                            lobjMaster.Activate()
                            lobjMaster = Nothing
                        End If
                        Exit Sub
                    End If
                End If
            End If
        Catch
        End Try
        If Not frmOBRMS Is Nothing Then
            If glngCallPlacement = True Then
                If frmOBRMS.Owner Is Nothing Then frmOBRMS.Owner = gobjMDI
            End If
            frmOBRMS.SetFormDetails()
            ' A minimized RMS window is restored with a sizable border and reset to a fixed
            ' 882×416 size at 256,195, instead of returning to its earlier bounds.
            If frmOBRMS.WindowState = FormWindowState.Minimized Then
                frmOBRMS.WindowState = FormWindowState.Normal
                frmOBRMS.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                frmOBRMS.Size = New System.Drawing.Size(882, 416)
                frmOBRMS.Location = New System.Drawing.Point(256, 195)
            End If
            frmOBRMS.Show()
            frmOBRMS.Visible = True
        Else
            Me.Cursor = Cursors.WaitCursor
            ' The new form is kept in frmOBRMS, so later calls reuse it through the branch above.
            frmOBRMS = New frmUserMarginDetail
            If glngCallPlacement = True Then
                If frmOBRMS.Owner Is Nothing Then frmOBRMS.Owner = gobjMDI
            End If
            frmOBRMS.SetFormDetails()
            frmOBRMS.Visible = True
            If frmOBRMS.WindowState = FormWindowState.Minimized Then
                frmOBRMS.WindowState = FormWindowState.Normal
                frmOBRMS.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                frmOBRMS.Size = New System.Drawing.Size(882, 416)
                frmOBRMS.Location = New System.Drawing.Point(256, 195)
            End If

            ' Errors from Show are swallowed so that Focus runs and the wait cursor is restored.
            Try
                frmOBRMS.Show()
            Catch ex As Exception

            End Try
            frmOBRMS.Focus()
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub ContractMargin(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' When a contract-margin window already counts as open, the method returns at once. The
        ' lookup that follows reuses a form only when IsFormOpen finds one that this check did not
        ' report, or that form is disposed and gets recreated.
        If IsFormAlreadyOpen(GetType(frmListContractMargin), True, False, False) Then
            Return
        End If
        Dim lobjFrmContractMargin As frmListContractMargin
        lobjFrmContractMargin = CType(IsFormOpen(GetType(frmListContractMargin)),
                                      frmListContractMargin)
        Me.Cursor = Cursors.WaitCursor
        If lobjFrmContractMargin Is Nothing OrElse lobjFrmContractMargin.IsDisposed Then
            lobjFrmContractMargin = New frmListContractMargin
            If glngCallPlacement = True Then
                If lobjFrmContractMargin.Owner Is Nothing Then lobjFrmContractMargin.Owner = gobjMDI
            End If
        End If
        lobjFrmContractMargin.MdiParent = Me
        lobjFrmContractMargin.Show()
        lobjFrmContractMargin.Activate()
        Me.Cursor = Cursors.Default
    End Sub
    'ChangePWD
    Private Sub ChangePWD(ByVal sender As Object, ByVal e As EventArgs)
        ' The EventArgs overload lets a menu click share one body with the key handler; Nothing
        ' stands in for the unused key event.
        ChangePWD(Nothing)
    End Sub
    Private Sub ChangePWD(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim objChangePwd As New frmChangePwd
        ' ShowDialog is modal, so the main window is blocked until the password form closes.
        objChangePwd.ShowDialog()
    End Sub

    Private Sub ChangeTransPWD(ByVal sender As Object, ByVal e As EventArgs)
        ' Menu-click adapter for the transaction password dialog; it forwards to the key overload
        ' with Nothing.
        ChangeTransPWD(Nothing)
    End Sub
    'ChangeTransPWD
    Private Sub ChangeTransPWD(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim objChangePwd As New frmChangeTransPwd
        objChangePwd.ShowDialog()
    End Sub

    Private Sub ChangeAuthenticationImage(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim objChangeAuthenticationImage As New frmChangeAuthenticationImage
        ' Opened modally like the password dialogs, and a fresh instance is created on every call.
        objChangeAuthenticationImage.ShowDialog()
    End Sub


    Private Sub UserDeposit(ByVal sender As Object, ByVal e As EventArgs)
        ' The menu handler named UserDeposit opens frmListUserDeposit through OpenUserDeposit,
        ' while UserUnderDeposit below opens the separate frmNewListUserDeposit.
        OpenUserDeposit(Nothing)
    End Sub

    Private Sub UserUnderDeposit(ByVal sender As Object, ByVal e As EventArgs)
        UserUnderDeposit(Nothing)
    End Sub

    Private Sub UserUnderDeposit(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Both deposit screens stay closed unless gblnEnableOB_AlertModule is True, and neither
        ' opens twice while one already counts as open.
        If Not gblnEnableOB_AlertModule Then Return
        If IsFormAlreadyOpen(GetType(frmNewListUserDeposit), True, False, False) Then
            Return
        End If
        Dim lobjListUserDeposit = New frmNewListUserDeposit
        If glngCallPlacement = True Then
            If lobjListUserDeposit.Owner Is Nothing Then lobjListUserDeposit.Owner = gobjMDI
        End If
        lobjListUserDeposit.WindowState = FormWindowState.Normal
        lobjListUserDeposit.MdiParent = Me
        lobjListUserDeposit.Show()
        lobjListUserDeposit.Activate()
    End Sub

    Public Sub OpenUserDeposit(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If Not gblnEnableOB_AlertModule Then Return
        If IsFormAlreadyOpen(GetType(frmListUserDeposit), True, False, False) Then
            Return
        End If
        Dim lobjListUserDeposit = New frmListUserDeposit
        If glngCallPlacement = True Then
            If lobjListUserDeposit.Owner Is Nothing Then lobjListUserDeposit.Owner = gobjMDI
        End If
        lobjListUserDeposit.WindowState = FormWindowState.Normal
        lobjListUserDeposit.MdiParent = Me
        lobjListUserDeposit.Show()
        lobjListUserDeposit.Activate()
    End Sub

    Private Sub mnuOpenActivityLog(ByVal sender As Object, ByVal e As EventArgs)
        OpenActivityLog(Nothing)
    End Sub
    ''Open Activity Log
    Public Sub OpenActivityLog(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        ' The activity log is created only when IsScreenOpen reports none. Otherwise the window
        ' stored in objWindow under C_DEFAULT_ACTIVITY_LOG_GROUPING is cast through GUI.cmpForm
        ' and searched again, using its current rdoWeb choice.
        Dim lblnScreenOpened = IsScreenOpen(GetType(frmListActivityLog))
        Dim ActivityLog As frmListActivityLog
        If lblnScreenOpened = False Then
            ActivityLog = New frmListActivityLog
            ActivityLog.Show()
            ActivityLog.Activate()
        Else
            ActivityLog = CType(CType(objWindow.Item(C_DEFAULT_ACTIVITY_LOG_GROUPING), GUI.cmpForm), frmListActivityLog)
            If ActivityLog IsNot Nothing Then ActivityLog.FindActivityLog(ActivityLog.rdoWeb.Checked, True)
        End If

        Try
            ' objWindow is created on first use. The log is registered under its form Name only if
            ' that key is absent, so repeated calls never add duplicates. If the lookup above
            ' returned Nothing, reading ActivityLog.Name throws and the empty Catch swallows it.
            If objWindow Is Nothing Then objWindow = New Hashtable
            If objWindow IsNot Nothing Then
                If Not objWindow.Contains(ActivityLog.Name) Then objWindow.Add(ActivityLog.Name, ActivityLog)
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default
    End Sub


    'Download SLBBhavcopy
    Private Sub SLBBhavCopy(ByVal sender As Object, ByVal e As EventArgs)
        ' Menu adapter; the key overload returns early when a bhav copy window already counts as
        ' open.
        SLBBhavCopy(Nothing)
    End Sub
    'Download SLBBhavcopy
    Private Sub SLBBhavCopy(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Only one bhav copy window is opened at a time, and it is always made an MDI child of
        ' this form.
        If IsFormAlreadyOpen(GetType(frmBhavCopy), True, False, False) Then Return
        Me.Cursor = Cursors.WaitCursor
        Dim lobjFrmBhavCopy = New frmBhavCopy
        If glngCallPlacement = True Then
            If lobjFrmBhavCopy.Owner Is Nothing Then lobjFrmBhavCopy.Owner = gobjMDI
        End If
        lobjFrmBhavCopy.MdiParent = Me
        lobjFrmBhavCopy.Show()
        Me.Cursor = Cursors.Default
    End Sub
    'NseSecurityKeyMap
    Private Sub NseSecurityKeyMap(ByVal sender As Object, ByVal e As EventArgs)
        NseSecurityKeyMap(Nothing)
    End Sub

    Private Sub NseSecurityKeyMap(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Same pattern as the security search: an open contract search only has its panel reset,
        ' and a new one is created with IS_MWLinked False.
        Dim lblnScreenOpened As Boolean = IsFormAlreadyOpen(GetType(Search.frmContract), True, False, True)
        Dim lobjfrmSearchContract As Search.frmContract
        If lblnScreenOpened Then
            lobjfrmSearchContract = CType(IsFormOpen(GetType(Search.frmContract)), Search.frmContract)
            lobjfrmSearchContract.ResetSearchPanel()
        Else
            lobjfrmSearchContract = New Search.frmContract
            If glngCallPlacement = True Then
                If lobjfrmSearchContract.Owner Is Nothing Then lobjfrmSearchContract.Owner = gobjMDI
            End If
            lobjfrmSearchContract.IS_MWLinked = False
            lobjfrmSearchContract.Show()
        End If
    End Sub

    Private Sub NseCurrencyKeyMap(ByVal sender As Object, ByVal e As EventArgs)
        NseCurrencyKeyMap(Nothing)
    End Sub
    'NseCurrencyKeyMap
    Private Sub NseCurrencyKeyMap(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Mirrors NseSecurityKeyMap for the currency contract search, except that IS_MWLinked is
        ' set before the owner is assigned.
        Dim lblnScreenOpened As Boolean = IsFormAlreadyOpen(GetType(Search.frmContractNseCurrency), True, False, True)
        Dim lobjfrmSearchCurrencyContract As Search.frmContractNseCurrency
        If lblnScreenOpened Then
            lobjfrmSearchCurrencyContract = CType(IsFormOpen(GetType(Search.frmContractNseCurrency)), Search.frmContractNseCurrency)
            lobjfrmSearchCurrencyContract.ResetSearchPanel()
        Else
            lobjfrmSearchCurrencyContract = New Search.frmContractNseCurrency
            lobjfrmSearchCurrencyContract.IS_MWLinked = False
            If glngCallPlacement = True Then
                If lobjfrmSearchCurrencyContract.Owner Is Nothing Then lobjfrmSearchCurrencyContract.Owner = gobjMDI
            End If
            lobjfrmSearchCurrencyContract.Show()
        End If
    End Sub

    Private Sub mnuOpenKeyMap(ByVal sender As Object, ByVal e As EventArgs)
        ' Forwards the menu click with Nothing in place of a key event, like the other menu
        ' adapters in this region.
        OpenKeyMap(Nothing)
    End Sub
#End Region
End Class
