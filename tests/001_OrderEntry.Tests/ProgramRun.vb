Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms

''' <summary>
''' Runs the program's own start (modStartUp.Main) against the stand-in trading server, playing the
''' user from a timer on the program's thread: the login, then the job of a test in the main window.
''' </summary>
Public NotInheritable Class ProgramRun

    ''' <summary>
    ''' The stand-in trading server (stubs/TradingServer) on a free port with the users DEMO and ADMIN (the administrator), and the
    ''' program's start files (its connection settings and ports, pointed at that port, and its
    ''' databases) in the start-up folder where the program reads them. What is put there is removed
    ''' afterwards, with the user's folder that the login makes. With pblnMasters the logins tick
    ''' "Download script master", and the settings name the stand-in of the broker's FTP server
    ''' (stubs/MastersFtp) serving the masters archive on a free port (without pblnMastersAnswer, a
    ''' free port where nothing answers).
    ''' </summary>
    Public NotInheritable Class StandInSetup
        Implements IDisposable

        Private ReadOnly mobjServer, mobjMasters As Process
        Private ReadOnly mobjAdded As New List(Of String)
        ''' <summary>The stand-in server's port.</summary>
        Public ReadOnly Port As Integer

        Public Sub New(Optional ByVal pblnMasters As Boolean = False, Optional ByVal pblnMastersAnswer As Boolean = True)
            Dim lintPort As Integer = FreePort()
            Port = lintPort
            Dim lstrHere As String = Path.GetDirectoryName(GetType(ProgramRun).Assembly.Location)
            mobjServer = Start("mono", """" & Path.Combine(lstrHere, "TradingServer.exe") & """ " & lintPort & " DEMO:demo123 ADMIN:admin123", lintPort)
            Dim lintFtpPort As Integer = FreePort()
            If pblnMasters AndAlso pblnMastersAnswer Then
                mobjAdded.Add(Path.Combine(lstrHere, "MastersFtp" & lintFtpPort))
                mobjMasters = Start("/usr/bin/python3", """" & Path.Combine(lstrHere, "MastersFtp.py") & """ " & lintFtpPort & " masters:masters """ & mobjAdded.Last() & """", lintFtpPort)
            End If
            DownloadMasters = pblnMasters
            ' The program writes the archive it downloads into its working folder.
            mobjAdded.Add(Path.GetFullPath("Masters.zip"))
            For Each lstrFile As String In {"settings.txt", "ports.txt", "DATABASE_MASTERS.db", "DATABASE_SCREENS.db", "DATABASE_USER_SCREEN_FIELDS.db", "DATABASE_USER_ALERTS.db", Path.Combine("1", "KeyMapping.db"), Path.Combine("2", "KeyMapping.db")}
                Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrFile)
                If File.Exists(lstrTarget) AndAlso Path.GetFullPath(lstrTarget) = Path.GetFullPath(Path.Combine(lstrHere, lstrFile)) Then Continue For
                If Not Directory.Exists(Path.GetDirectoryName(lstrTarget)) Then mobjAdded.Add(Path.GetDirectoryName(lstrTarget))
                Directory.CreateDirectory(Path.GetDirectoryName(lstrTarget))
                If Not File.Exists(lstrTarget) Then mobjAdded.Add(lstrTarget)
                If lstrFile.EndsWith(".txt") Then
                    File.WriteAllText(lstrTarget, File.ReadAllText(Path.Combine(lstrHere, lstrFile)).Replace(":18080", ":" & lintPort).Replace(":18021", ":" & lintFtpPort))
                Else
                    File.Copy(Path.Combine(lstrHere, lstrFile), lstrTarget, True)
                End If
            Next
            If Application.StartupPath = lstrHere Then
                For Each lstrFile As String In {"settings.txt", "ports.txt"}
                    File.WriteAllText(Path.Combine(lstrHere, lstrFile), File.ReadAllText(Path.Combine(lstrHere, lstrFile)).Replace(":18080", ":" & lintPort))
                Next
            End If
            mobjAdded.Add(Path.Combine(Application.StartupPath, "1001")) : mobjAdded.Add(Path.Combine(Application.StartupPath, "1002"))
        End Sub

        ''' <summary>A port of 127.0.0.1 that nothing listens on.</summary>
        Private Shared Function FreePort() As Integer
            Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
            lobjListener.Start()
            FreePort = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
            lobjListener.Stop()
        End Function

        ''' <summary>Starts a stand-in server and waits until it listens on its port.</summary>
        Private Shared Function Start(ByVal pstrProgram As String, ByVal pstrArguments As String, ByVal pintPort As Integer) As Process
            Start = Process.Start(New ProcessStartInfo(pstrProgram, pstrArguments) With {.UseShellExecute = False})
            For lintTry As Integer = 1 To 100
                Try
                    Using lobjClient As New TcpClient("127.0.0.1", pintPort)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            DownloadMasters = False
            For Each lobjServer As Process In {mobjServer, mobjMasters}.Where(Function(p) p IsNot Nothing)
                lobjServer.Kill()
                lobjServer.WaitForExit()
            Next
            For Each lstrPath As String In mobjAdded
                If Directory.Exists(lstrPath) Then Directory.Delete(lstrPath, True)
                If File.Exists(lstrPath) Then File.Delete(lstrPath)
            Next
        End Sub
    End Class

    ''' <summary>Whether the logins tick "Download script master": a StandInSetup with the masters is in use.</summary>
    Public Shared DownloadMasters As Boolean

    ''' <summary>
    ''' A test's wait for the state its job needs: Over is False until a minute has passed since it
    ''' was first asked about what is waited for, then True, and keeps what was waited for in Failure
    ''' for the test's failure (Check). A wait for something else starts its own minute.
    ''' </summary>
    Public NotInheritable Class Wait
        Private mobjClock As Stopwatch
        Private mstrFor As String
        ''' <summary>What a wait gave up on, or Nothing.</summary>
        Public Failure As String

        Public Function Over(ByVal pstrFor As String) As Boolean
            If pstrFor <> mstrFor Then
                mstrFor = pstrFor
                mobjClock = Stopwatch.StartNew()
            End If
            If mobjClock.Elapsed.TotalMinutes < 1 Then Return False
            Failure = "Waited a minute for " & pstrFor
            Return True
        End Function

        ''' <summary>Fails the test with what a wait gave up on, if one did.</summary>
        Public Sub Check()
            If Failure IsNot Nothing Then Throw New Xunit.Sdk.XunitException(Failure)
        End Sub
    End Class

    ''' <summary>
    ''' Runs the program's start while a timer on its thread plays the user: the login gets the login
    ''' id and password (and a transaction password) and its login button is pressed; every other
    ''' window that opens over it (a message, the risk disclosure) is read, all its texts, and answered
    ''' (Answer). When the main window has shown after the login, the job (if any) is
    ''' called on each tick with the main window and the texts read so far until it returns True (the
    ''' windows that open meanwhile are the job's own), then the main window is closed; when the login
    ''' was refused, the login's exit is pressed. Returns the texts read. A run that has not ended
    ''' after three minutes is stopped, and fails with what it waited for.
    ''' </summary>
    Public Shared Function LogIn(ByVal pstrLoginId As String, ByVal pstrPassword As String, ByVal pblnRefused As Boolean, Optional ByVal pobjJob As Func(Of frmMDI, List(Of String), Boolean) = Nothing) As List(Of String)
        Dim lobjTexts As New List(Of String)
        Dim lblnPressed, lblnShown As Boolean
        Dim lobjMain As frmMDI = Nothing
        Dim lobjPressed As frmLogin = Nothing   ' the login last filled: a log-out brings up another
        Dim lobjClock As Stopwatch = Stopwatch.StartNew()
        Dim lstrStopped As String = Nothing
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick,
            Sub(sender, e)
                Dim lobjForms As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                If lobjMain Is Nothing Then
                    lobjMain = lobjForms.OfType(Of frmMDI)().FirstOrDefault()
                    If lobjMain IsNot Nothing Then AddHandler lobjMain.Shown, Sub() lblnShown = True
                End If
                Dim lobjLogin As frmLogin = lobjForms.OfType(Of frmLogin)().FirstOrDefault(Function(f) f.Visible)
                Dim lobjOther As Form = lobjForms.LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not TypeOf f Is frmLogin AndAlso Ready(f))
                Dim lblnLoggedIn As Boolean = lobjLogin Is Nothing AndAlso lblnPressed AndAlso lblnShown AndAlso Not pblnRefused AndAlso Not gblnMastersDownloadInprocess
                If lobjClock.Elapsed.TotalMinutes > 3 Then
                    lstrStopped = If(Not lblnShown OrElse lobjLogin IsNot Nothing, "the login", If(pobjJob IsNot Nothing, "the job to end", "the main window to close"))
                    Application.Exit()
                ElseIf lblnLoggedIn AndAlso pobjJob IsNot Nothing Then
                    If pobjJob(lobjMain, lobjTexts) Then pobjJob = Nothing
                ElseIf lobjOther IsNot Nothing Then
                    lobjTexts.Add(String.Join(" ", Texts(lobjOther)))
                    Answer(lobjOther)
                ElseIf lobjLogin IsNot Nothing AndAlso lobjLogin IsNot lobjPressed Then
                    lblnPressed = True : lobjPressed = lobjLogin
                    lobjLogin.txtLoginId.Text = pstrLoginId
                    lobjLogin.txtPassword.Text = pstrPassword
                    lobjLogin.txtTransactionPassword.Text = "tx123"
                    lobjLogin.chkDownloadScripMaster.Checked = DownloadMasters
                    lobjLogin.BeginInvoke(New System.Action(AddressOf lobjLogin.btnLogin.PerformClick))
                ElseIf lobjLogin IsNot Nothing AndAlso pblnRefused AndAlso lobjTexts.Count > 0 Then
                    lobjLogin.btnExit1.PerformClick()
                ElseIf lblnLoggedIn Then
                    lobjMain.Close()
                End If
            End Sub
        lobjTimer.Start()
        ' Each run starts as the program's own process does: without the windows and books an earlier
        ' run left (hidden windows that refuse to close would stop the program's exit), logged out and
        ' with its main window not closing.
        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            lobjForm.Dispose()
        Next
        큕.Globals.gfrmOrders = Nothing : 큕.Globals.gfrmTrades = Nothing : 큕.Globals.gfrmNetPosition = Nothing
        큕.Globals.FirstFloatingOrder = Nothing : 큕.Globals.SecondFloatingOrder = Nothing
        frmListMarketWatch.goMarketWatchCol.Clear()
        If 큕.Globals.gobjLoginDetails IsNot Nothing Then 큕.Globals.gobjLoginDetails.LoginDone = False
        gblnMDIClosing = False
        Try
            GetType(frmLogin).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        Finally
            lobjTimer.Dispose()
            ' The windows the run left open (the books hide themselves when closed) end with it, as with the program's process.
            For Each lobjLeft As Form In Application.OpenForms.Cast(Of Form)().ToList() : lobjLeft.Dispose() : Next
        End Try
        If lstrStopped IsNot Nothing Then Throw New TimeoutException("The run was stopped after three minutes waiting for " & lstrStopped)
        Return lobjTexts
    End Function

    Public Shared Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        Dim lobjTexts As New List(Of String)
        For Each lobjChild As Control In pobjControl.Controls
            If TypeOf lobjChild Is Label OrElse TypeOf lobjChild Is TextBoxBase Then lobjTexts.Add(lobjChild.Text)
            lobjTexts.AddRange(Texts(lobjChild))
        Next
        Return lobjTexts
    End Function

    Public Shared Function Buttons(ByVal pobjControl As Control) As IEnumerable(Of Button)
        Dim lobjButtons As New List(Of Button)
        For Each lobjChild As Control In pobjControl.Controls
            If TypeOf lobjChild Is Button AndAlso lobjChild.Visible Then lobjButtons.Add(CType(lobjChild, Button))
            lobjButtons.AddRange(Buttons(lobjChild))
        Next
        Return lobjButtons
    End Function

    ''' <summary>Calls a handler of the main window by name, as the ribbon's event calls it.</summary>
    Public Shared Function Menu(ByVal pstrHandler As String) As Func(Of frmMDI, Boolean)
        Return Function(pobjMain)
                   GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, Type.EmptyTypes, Nothing).Invoke(pobjMain, Nothing)
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A key pressed in a control as the user's key arrives: its key-down message posted to the
    ''' control's window, which the program's message loop hands on (the keys' preprocessing, then the
    ''' window's own procedure). Mono's SendKeys needs an active window, which Xvfb without a window
    ''' manager doesn't give.
    ''' </summary>
    Public Shared Sub PressKey(ByVal pobjControl As Control, ByVal penmKey As Keys)
        Dim lobjMsg As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), lobjMsg, GetType(IntPtr), GetType(IntPtr)}, Nothing) _
            .Invoke(Nothing, {pobjControl.Handle, [Enum].ToObject(lobjMsg, &H100), New IntPtr(penmKey), IntPtr.Zero})
    End Sub

    ''' <summary>
    ''' Answers a modal window as the user does: a message with its first button; the watch's
    ''' maintenance window, which a watch's close opens, with its Cancel; a file dialog with its Open,
    ''' on the file that it offers.
    ''' </summary>
    Public Shared Sub Answer(ByVal pobjBox As Form)
        If TypeOf pobjBox Is frmMaintainArbritrageMarketWatch Then
            CType(pobjBox.CancelButton, Button).PerformClick()
        ElseIf pobjBox.GetType().DeclaringType Is GetType(System.Windows.Forms.CommonDialog) Then
            CType(pobjBox.AcceptButton, Button).PerformClick()
        Else
            Buttons(pobjBox).First().PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Whether the user answers the window now: the watch's maintenance window only once its load
    ''' (the server's reply) has filled it or failed, as the user waits for it.
    ''' </summary>
    Private Shared Function Ready(ByVal pobjBox As Form) As Boolean
        Dim lobjWindow As frmMaintainArbritrageMarketWatch = TryCast(pobjBox, frmMaintainArbritrageMarketWatch)
        Return lobjWindow Is Nothing OrElse lobjWindow.mLoaded OrElse Not lobjWindow.cmdSave.Enabled
    End Function

    ''' <summary>The modal window that the user answers next, the topmost that is Ready, or Nothing.</summary>
    Public Shared Function Question() As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Ready(f))
    End Function

    ''' <summary>The open window of the type, or Nothing.</summary>
    Public Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Sends a request to the server in the logged-in user's session through the program's own
    ''' request routine (whose last two slots carry the session's key), as the user's screens do.
    ''' </summary>
    Public Shared Function Post(ByVal pstrServlet As String, ByVal ParamArray pstrFields() As String) As String
        Dim lstrNames As New List(Of String), lstrValues As New List(Of String)
        For lintIndex As Integer = 0 To pstrFields.Length - 1 Step 2
            lstrNames.Add(pstrFields(lintIndex))
            lstrValues.Add(pstrFields(lintIndex + 1))
        Next
        Return modMDI.GetDataFromServer(pstrServlet, lstrNames.Concat({"", ""}).ToArray(), lstrValues.Concat({"", ""}).ToArray())
    End Function

    ''' <summary>
    ''' A market watch made on the server with one scrip (exchange, market, token), opened as the
    ''' watch list opens it, its row chosen.
    ''' </summary>
    Public Shared Function OpenWatch(ByVal pobjMain As frmMDI, ByVal pstrMarket As String, ByVal pstrToken As String, ByVal pstrSymbol As String) As frmMultiLegMW_1
        Dim lstrReply As String = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH,
            {Constants.MarketWatchBean.f_Name, Constants.MarketWatchBean.f_NoOfLegs, Constants.MarketWatchBean.f_Field4, Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS,
             Constants.MarketWatchFieldBean.f_FieldId & "0", Constants.MarketWatchFieldBean.f_LegId & "0", Constants.MarketWatchFieldBean.f_FMId & "0", "", ""},
            {"Watch", "1", "^2^2", "1", "1", "0", "0", "", ""})
        Dim lintId As Integer = CInt(New RecordSplitter.RecordHelper(lstrReply).getField(1, 0))
        Dim lobjValues As New List(Of String) From {"1", lintId.ToString(), pstrMarket, "2", pstrToken, pstrSymbol, "", "", "", "", "", "0", "0", "", ""}
        modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjValues.Select(Function(v, i) "p" & i).ToArray(), lobjValues.ToArray())
        Dim lobjWatch As New frmMultiLegMW_1()
        lobjWatch.MarketWatchId = lintId
        lobjWatch.MdiParent = pobjMain
        lobjWatch.Show()
        lobjWatch.LoadMultiLegMW(lintId)
        lobjWatch.ctlMarketWatch.CurRow = 0
        lobjWatch.Activate()
        Return lobjWatch
    End Function

    ''' <summary>
    ''' Plays the user one step a tick (a step returns False to be called again, for at most a
    ''' minute); a window that opens meanwhile is read and answered (Answer) first.
    ''' </summary>
    Public NotInheritable Class User
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly mobjSteps As New List(Of KeyValuePair(Of String, Func(Of frmMDI, Boolean)))
        Private mstrFailure As String
        Private mintStep As Integer
        Private ReadOnly mobjClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Private ReadOnly mblnMasters As Boolean

        ''' <summary>With pblnMasters, the login downloads the masters from the FTP stand-in (StandInSetup).</summary>
        Public Sub New(Optional ByVal pblnMasters As Boolean = False)
            mblnMasters = pblnMasters
        End Sub

        Public Sub Add(ByVal pstrWhat As String, ByVal pobjStep As Func(Of frmMDI, Boolean))
            mobjSteps.Add(New KeyValuePair(Of String, Func(Of frmMDI, Boolean))(pstrWhat, pobjStep))
        End Sub

        ''' <summary>Waits until the n-th message has shown.</summary>
        Public Sub WaitForMessage(ByVal pintCount As Integer)
            Add("message " & pintCount, Function(m) Messages.Count >= pintCount)
        End Sub

        Private Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            Dim lobjBox As Form = ProgramRun.Question()
            If lobjBox IsNot Nothing Then
                Messages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                ProgramRun.Answer(lobjBox)
                Return False
            End If
            Try
                If mobjSteps(mintStep).Value(pobjMain) Then
                    mintStep += 1 : mobjClock.Restart()
                ElseIf mobjClock.Elapsed.TotalSeconds > 60 Then
                    mstrFailure = "waited a minute for: " & mobjSteps(mintStep).Key
                End If
            Catch ex As Exception
                mstrFailure = mobjSteps(mintStep).Key & ": " & ex.ToString()
            End Try
            If mstrFailure Is Nothing AndAlso mintStep < mobjSteps.Count Then Return False
            For Each lobjWatch As Form In Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                lobjWatch.Dispose()
            Next
            Return True
        End Function

        Public Function Run(Optional ByVal pstrLoginId As String = "DEMO", Optional ByVal pstrPassword As String = "demo123") As List(Of String)
            Using New ProgramRun.StandInSetup(mblnMasters)
                ProgramRun.LogIn(pstrLoginId, pstrPassword, False, AddressOf Tick)
            End Using
            Xunit.Assert.True(mstrFailure Is Nothing, mstrFailure & " (messages: " & String.Join(" / ", Messages) & ")")
            Return Messages
        End Function
    End Class

End Class
