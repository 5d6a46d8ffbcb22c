Imports System.Diagnostics
Imports Xunit

''' <summary>
''' The ribbon's update and corporate info analysis, called as the ribbon calls them, against the
''' stand-in trading server.
''' </summary>
Public Class updateTests

    ' Download updates starts the updater beside the program (here the test run's start-up
    ' folder, given the updater and the libraries it loads) with the upgrade's argument, the
    ' session's server as the address of its update folder, and ends the program once its log-out
    ' question is answered; the password stays off its command line. The updater is read from the
    ' processes of this machine and stopped.
    <Fact>
    Public Sub DownloadUpdatesStartsTheUpdaterOnTheServersUpdateFolder()
        Dim lobjAdded As New List(Of String)
        ' What is added there (the updater writes its log, VERSIONLOG.txt, beside itself) is removed afterwards.
        For Each lstrFile As String In {"UpgradeVersion.exe", "UpgradeVersion.exe.config", "System.Resources.Extensions.dll", "System.Formats.Nrbf.dll", "System.Memory.dll", "System.Buffers.dll", "System.Runtime.CompilerServices.Unsafe.dll", "VERSIONLOG.txt"}
            Dim lstrTarget As String = IO.Path.Combine(Windows.Forms.Application.StartupPath, lstrFile)
            If IO.File.Exists(lstrTarget) Then Continue For
            If lstrFile.EndsWith(".txt") Then lobjAdded.Add(lstrTarget) : Continue For
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(updateTests).Assembly.Location), lstrFile), lstrTarget)
            lobjAdded.Add(lstrTarget)
        Next
        Dim lobjUser As New ProgramRun.User()
        Dim lstrServer As String = Nothing
        Dim lstrCommand As String = Nothing
        Try
            lobjUser.Add("the ribbon's download updates", Function(m)
                                                              lstrServer = HTTPRequestHelper.HTTPHelper.ServerCurrent
                                                              Dim lobjHandler As Reflection.MethodInfo = GetType(frmMDI).GetMethod("DownloadUpdatesToolStripMenuItem_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                                              m.BeginInvoke(New System.Action(Sub() lobjHandler.Invoke(m, Nothing)))
                                                              Return True
                                                          End Function)
            lobjUser.Add("the log-out question", Function(m) AnswerYes())
            lobjUser.Add("the program to end", Function(m) False)
            lobjUser.Run()
            Dim lobjClock As Stopwatch = Stopwatch.StartNew()
            Do While lstrCommand Is Nothing AndAlso lobjClock.Elapsed.TotalMinutes < 1
                lstrCommand = StopUpdater(lstrServer)
                If lstrCommand Is Nothing Then Threading.Thread.Sleep(200)
            Loop
        Finally
            For Each lstrAdded As String In lobjAdded : IO.File.Delete(lstrAdded) : Next
        End Try
        Assert.True(lstrCommand IsNot Nothing, "no updater was started on " & lstrServer)
        Assert.Contains(IO.Path.Combine(Windows.Forms.Application.StartupPath, "UpgradeVersion.exe"), lstrCommand)
        Dim larrArgument As String() = lstrCommand.Substring(lstrCommand.IndexOf("UpgradeVersion.exe") + 19).Trim().Split("|"c)
        Assert.Equal("DEMO", larrArgument(0))
        Assert.DoesNotContain("demo123", lstrCommand)
        Assert.Equal("TRUE", larrArgument(3))
        Assert.Equal("http://" & lstrServer & "/Updates", larrArgument(4))
    End Sub

    ' Presses Yes on the open question (a window over the main window); False while none is open.
    Private Shared Function AnswerYes() As Boolean
        For Each lobjForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList()
            If Not lobjForm.Visible OrElse TypeOf lobjForm Is frmMDI Then Continue For
            Dim lobjYes As Windows.Forms.Button = ProgramRun.Buttons(lobjForm).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
            If lobjYes IsNot Nothing Then lobjYes.PerformClick() : Return True
        Next
        Return False
    End Function

    ' The command line of the updater started on the server's address, which is stopped; Nothing
    ' while there is none.
    Private Shared Function StopUpdater(ByVal pstrServer As String) As String
        For Each lobjProcess As Process In Process.GetProcesses()
            Dim lstrCommand As String
            Try
                lstrCommand = IO.File.ReadAllText("/proc/" & lobjProcess.Id & "/cmdline").Replace(ChrW(0), " "c)
            Catch ex As Exception
                Continue For
            End Try
            If lstrCommand.Contains("UpgradeVersion.exe") AndAlso lstrCommand.Contains(pstrServer) Then
                lobjProcess.Kill()
                Return lstrCommand
            End If
        Next
        Return Nothing
    End Function

    ' The ribbon's corporate info analysis opens the corporate information window.
    <Fact>
    Public Sub TheCorporateInfoAnalysisOpensTheCorporateInformation()
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the ribbon's corporate info analysis", ProgramRun.Menu("CorporateInfoAnalysis_Clicked"))
        lobjUser.Add("the corporate information window", Function(m) ProgramRun.Open(Of frmCorporateInfo)() IsNot Nothing)
        lobjUser.Run()
    End Sub

    ' The employee users window opens for the administrator, whose login gives him that right.
    <Fact>
    Public Sub TheEmployeeUsersOpenForTheAdministrator()
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the ribbon's employee users", ProgramRun.Menu("mntEmployeeUsers_Click"))
        lobjUser.Add("the employee users window", Function(m) ProgramRun.Open(Of frmEmployeeUsers)() IsNot Nothing)
        lobjUser.Run("ADMIN", "admin123")
    End Sub

End Class
