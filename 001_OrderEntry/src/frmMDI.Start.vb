Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports Infrastructure

''' <summary>
''' What the main window's constructor, its load and the login call to start a session: the
''' start-up task, the main-form set-up, the session after the login, the feed connection over the
''' socket or over HTTP, and the logout.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' The main window of this run; the start sets it to the default instance.
    ''' </summary>
    Public Shared CurrentInstance As frmMDI

    ''' <summary>
    ''' The expected hashes of installed files, by file name, that the start-up check compares. Its
    ''' entries are hidden data that the tree does not hold.
    ''' </summary>
    Private 큖큍 As New Hashtable()

    ''' <summary>
    ''' The Win32 action of the signature check: verify a file by the generic Authenticode policy.
    ''' </summary>
    Private Shared ReadOnly 큖큸 As New Guid("00AAC56B-CD44-11d0-8CC2-00C04FC295EE")

    ''' <summary>
    ''' The Win32 WINTRUST_FILE_INFO of the file whose signature is checked.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Private Structure cf
        Public 퀄퀕 As UInt32
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> Public 퀄퀡 As String
        Public 퀄퀴 As IntPtr
        Public 퀄큛 As IntPtr
    End Structure

    ''' <summary>
    ''' The Win32 WINTRUST_DATA of the signature check, in the order of its fields.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
    Private Structure cg
        Public 퀄퀜 As UInt32
        Public 퀄큹 As IntPtr
        Public 퀄퀒 As IntPtr
        Public 퀄퀝 As UInt32
        Public 퀄퀠 As UInt32
        Public 퀄큐 As UInt32
        Public 퀄퀤 As IntPtr
        Public 퀄퀛 As UInt32
        Public 퀄퀗 As IntPtr
        Public 퀄큂 As IntPtr
        Public 퀄퀧 As UInt32
        Public 퀄큖 As UInt32
    End Structure

    ''' <summary>
    ''' The start-up task that the constructor queues once per run: the check of the installed files.
    ''' </summary>
    Private Sub ix()
        VerifyInstalledFiles()
        StartupState.SetCompleted()
    End Sub

    ''' <summary>
    ''' Prepares the table of expected hashes before the check reads it.
    ''' </summary>
    Private Sub 퀮()
        If 큖큍 Is Nothing Then 큖큍 = New Hashtable()
    End Sub

    ''' <summary>
    ''' The SHA-256 of a file in upper-case hexadecimal.
    ''' </summary>
    Private Function 퀈(ByVal pstrFilePath As String) As String
        Using objStream As FileStream = File.OpenRead(pstrFilePath)
            Using objSha As SHA256 = SHA256.Create()
                Return BitConverter.ToString(objSha.ComputeHash(objStream)).Replace("-", "")
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The main window's own set-up at load: it is the window that every global names.
    ''' </summary>
    Private Sub InitializeMainForm()
        SetMainForm(Me)
        Me.IsMdiContainer = True
        If pnlProgress Is Nothing Then
            pnlProgress = New Panel() With {.Dock = DockStyle.Bottom, .Height = 4, .Visible = False}
            Me.Controls.Add(pnlProgress)
        End If
    End Sub

    ''' <summary>
    ''' Shown while the login runs.
    ''' </summary>
    Friend WithEvents pnlProgress As Panel

    ''' <summary>
    ''' After a successful login: the login and the exchange lists that the reply filled become the
    ''' session's, the scripts of the masters are read for the exchanges and markets the login
    ''' allows (unless the script master is being downloaded, which reads them when it ends), the
    ''' juniors of a user with sub-users are read, and the status bar names the user.
    ''' </summary>
    Public Sub InitializeAfterLogin(ByVal pblnHasSubUsers As Boolean, ByVal pblnExchangeRights As Boolean, ByVal pblnDownloadScripMaster As Boolean)
        gobjUtilityLoginDetails = 큕.Globals.gobjLoginDetails
        큕.퀭.gobjSessionLoginDetails = gobjUtilityLoginDetails : 큕.퀭.gobjMDIWindow = Me
        gobjUtilityEMS = 큕.Globals.gobjEMS
        If Not pblnDownloadScripMaster Then ConnectToSQLLiteMasters()
        ' The local database's worker: its summary and the user's databases (FetchLatestMasters).
        gobjLDBBW = New System.ComponentModel.BackgroundWorker()
        AddHandler gobjLDBBW.DoWork, AddressOf FetchLatestMasters
        gobjLDBBW.RunWorkerAsync()
        If pblnHasSubUsers Then InitializeAdminJunior()
        blnIsLoggedOut = False
        큕.Globals.IsLogin = True
        If tsslUserInfo IsNot Nothing AndAlso gobjUtilityLoginDetails IsNot Nothing Then tsslUserInfo.Text = gobjUtilityLoginDetails.UserLoginId
    End Sub

    ''' <summary>
    ''' The feed over the socket: connects to the feed server that the login reply named and sends
    ''' the connect message and the subscriptions of the open windows.
    ''' </summary>
    Public Sub ConnectToServer()
        Try
            gobjReceiveSocket = New SocketConnection.SocketHelper(큕.Globals.gstrFeedServer, CInt(큕.Globals.gstrFeedPort))
            gobjHBSocket = gobjReceiveSocket
            SendMessagesOverSocket(GetConnectMessage())
            For Each strMessage As String In GetOpenMWMessage()
                SendMessagesOverSocket(strMessage)
            Next
        Catch ex As Exception
            Logger.WriteLog("ConnectToServer: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The feed over HTTP: the broadcast servlet is asked, every refresh interval while the
    ''' session and this window last, for the lines queued for this user; the first request connects and carries
    ''' every subscription. Each line of a reply reaches the main window's broadcast handler.
    ''' </summary>
    Public Sub ConnectOverHTTP()
        Try
            Dim objHTTPHelper As New HTTPRequestHelper.HTTPHelper()
            AddHandler objHTTPHelper.OnHTTPResponseCompleted, AddressOf BroadcastOverHTTPReceived
            SendAllMessagesOverHTTP(objHTTPHelper)
            큕.Globals.gblnHttpConnected = True
            Do While Not blnIsLoggedOut AndAlso Not gblnMDIClosing
                Thread.Sleep(Math.Max(큕.Globals.gintRefreshInterval, 100))
                If IsDisposed Then Exit Do
                SendCallBackMessageOverHTTP(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf BroadcastOverHTTPReceived), String.Empty)
            Loop
        Catch ex As ThreadAbortException
        Catch ex As Exception
            Logger.WriteLog("ConnectOverHTTP: " & ex.Message)
        Finally
            큕.Globals.gblnHttpConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' A reply of the broadcast servlet: a status record, then one feed line per record; a trade
    ''' of the user's goes on the trade ticker too, on the window's thread.
    ''' </summary>
    Private Sub BroadcastOverHTTPReceived(ByVal pstrResponse As String)
        If String.IsNullOrEmpty(pstrResponse) Then Exit Sub
        Dim arrRecords() As String = pstrResponse.Split("~"c)
        For intRecord As Integer = 1 To arrRecords.Length - 1
            If arrRecords(intRecord).Trim().Length = 0 Then Continue For
            Dim objMessage As New SocketConnection.MessageArrivedEventArgs(arrRecords(intRecord))
            If objMessage.MessageCode = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM AndAlso tickerController IsNot Nothing AndAlso IsHandleCreated Then BeginInvoke(New Action(Of String)(AddressOf tickerController.SetMessageOnTicker), objMessage.MessageCode & arrRecords(intRecord).Substring(arrRecords(intRecord).IndexOf("|"c)))
            BroadcastMessageReceived(Me, objMessage)
        Next
    End Sub

    ''' <summary>
    ''' Ends the session. pintMode is modMDI's LOG_OUT: 1 before the login, 2 exit after the login,
    ''' 3 back to the login, 4 exit, or the login again when asked; a message, when given, is shown
    ''' first.
    ''' </summary>
    Public Sub LogOut(ByVal pintMode As Integer, ByVal pstrMessage As String, ByVal pblnAsk As Boolean)
        If pblnAsk AndAlso MessageBox.Show(Me, "Do you want to log out?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        If Not String.IsNullOrEmpty(pstrMessage) Then MessageBox.Show(Me, pstrMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        blnIsLoggedOut = True
        큕.Globals.IsLogin = False
        If 큕.Globals.gobjLoginDetails IsNot Nothing Then 큕.Globals.gobjLoginDetails.LoginDone = False
        SetGlobalValuesToDefault()
        ' The books of the session end with it: the next login makes them anew for its user.
        For Each strKey As String In {StringTable.KeyOrders, StringTable.KeyTrades, StringTable.KeyNetPosition}
            If TypeOf 큕.Globals.ghtOpenWindows(strKey) Is Form Then CType(큕.Globals.ghtOpenWindows(strKey), Form).Dispose()
            큕.Globals.ghtOpenWindows.Remove(strKey)
        Next
        큕.Globals.gfrmOrders = Nothing : 큕.Globals.gfrmTrades = Nothing : 큕.Globals.gfrmNetPosition = Nothing
        Select Case pintMode
            Case LOG_OUT.AFTER_LOGIN_SHOW_LOGIN
                Dim objLogin As New frmLogin()
                objLogin.ShowDialog(Me)
            Case Else
                gblnMDIClosing = True
                Application.Exit()
        End Select
    End Sub

    ''' <summary>
    ''' The main window closed: the feed loop and the windows' updates stop, so the program ends.
    ''' </summary>
    Private Sub frmMDI_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        gblnMDIClosing = True
    End Sub

    ''' <summary>
    ''' The progress bar of the status strip that the login's progress runs on.
    ''' </summary>
    Public Function GetStatusProgressBar() As ToolStripProgressBar
        Return prgLoadMessages
    End Function

End Class

''' <summary>
''' Whether the start-up task of this run has run; it runs once per process.
''' </summary>
Friend NotInheritable Class StartupState
    Private Shared mblnCompleted As Boolean

    Public Shared Function IsCompleted() As Boolean
        Return mblnCompleted
    End Function

    Public Shared Sub SetCompleted()
        mblnCompleted = True
    End Sub
End Class
