Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The end of a session from the main window's ribbon handlers (log out, exit), against the
''' stand-in trading server.
''' </summary>
Public Class sess2Tests

    ''' <summary>Calls the main window's handler of a ribbon item, as the ribbon does, after the current tick.</summary>
    Private Shared Sub Ribbon(ByVal pobjMain As frmMDI, ByVal pstrHandler As String)
        Dim lobjHandler = GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing)
        pobjMain.BeginInvoke(New System.Action(Sub() lobjHandler.Invoke(pobjMain, Nothing)))
    End Sub

    ''' <summary>Presses the button of the open question (a window over the main window) whose text is given; False while none is open.</summary>
    Private Shared Function Answer(ByVal pstrButton As String) As Boolean
        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not lobjForm.Visible OrElse TypeOf lobjForm Is frmMDI OrElse TypeOf lobjForm Is frmLogin Then Continue For
            Dim lobjButton As Button = ProgramRun.Buttons(lobjForm).FirstOrDefault(Function(b) b.Text.Replace("&", "") = pstrButton)
            If lobjButton IsNot Nothing Then lobjButton.PerformClick() : Return True
        Next
        Return False
    End Function

    ' Log out from the ribbon, agreed to: the login comes back, and a login there opens a new
    ' session on the server with the main window; exit from the ribbon, agreed to, then ends the
    ' program without the main window being closed by hand.
    <Fact>
    Public Sub LogOutBringsBackTheLoginForANewSessionAndExitEndsTheProgram()
        Dim lintStep As Integer
        Dim lstrFirstKey As String = Nothing, lstrSecondKey As String = Nothing
        Dim lobjClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(m, t)
                    Select Case lintStep
                        Case 0
                            lstrFirstKey = 큕.Globals.gobjLoginDetails.LoginKeyValue
                            Ribbon(m, "LogOut") : lintStep = 1
                        Case 1
                            If Answer("Yes") Then lintStep = 2
                        Case 2
                            ' Called again once the login that came back was filled and closed; the
                            ' windows that follow a login (the risk disclosure) are read and closed.
                            Dim lobjOther As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                            If lobjOther IsNot Nothing Then
                                ProgramRun.Buttons(lobjOther).First().PerformClick()
                            ElseIf 큕.Globals.gobjLoginDetails IsNot Nothing AndAlso 큕.Globals.gobjLoginDetails.LoginDone Then
                                lstrSecondKey = 큕.Globals.gobjLoginDetails.LoginKeyValue
                                Ribbon(m, "GUI001_07_01_Click") : lintStep = 3
                            End If
                        Case 3
                            If Answer("Yes") Then lintStep = 4
                    End Select
                    Return False
                End Function)
        End Using
        Assert.Equal(4, lintStep)
        Assert.NotNull(lstrSecondKey)
        Assert.NotEqual(lstrFirstKey, lstrSecondKey)
        Assert.True(lobjClock.Elapsed.TotalMinutes < 2)
    End Sub

    ' About opens with the provider's link; tiling from the ribbon sets the open windows side by side, then one below the
    ' other.
    <Fact>
    Public Sub AboutOpensAndTheRibbonTilesTheOpenWindows()
        Dim lintStep As Integer
        Dim lstrAbout As String = Nothing
        Dim lobjSideBySide, lobjStacked As List(Of Drawing.Rectangle)
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(m, t)
                    Select Case lintStep
                        Case 0
                            Ribbon(m, "mntAbout_Click") : lintStep = 1
                        Case 1
                            Dim lobjAbout As frmAbout = Application.OpenForms.OfType(Of frmAbout)().FirstOrDefault(Function(f) f.Visible)
                            If lobjAbout IsNot Nothing Then
                                lstrAbout = String.Join(" ", ProgramRun.Texts(lobjAbout))
                                lobjAbout.btnOk.PerformClick() : lintStep = 2
                            End If
                        Case 2
                            Ribbon(m, "mntStatus_Click") : Ribbon(m, "mntFeedback_Click") : lintStep = 3
                        Case 3
                            If m.MdiChildren.Length >= 2 Then Ribbon(m, "mntTileVertical_Click") : lintStep = 4
                        Case 4
                            lobjSideBySide = m.MdiChildren.Select(Function(f) f.Bounds).ToList()
                            Ribbon(m, "mntTileHorizontal_Click") : lintStep = 5
                        Case 5
                            lobjStacked = m.MdiChildren.Select(Function(f) f.Bounds).ToList()
                            Return True
                    End Select
                    Return False
                End Function)
        End Using
        Assert.Equal(5, lintStep)
        Assert.Contains(GUI.Constants.WEB_SITE_LINK_NAME, lstrAbout)
        ' Side by side: one row, each window half the width; one below the other: one column.
        Assert.Equal(2, lobjSideBySide.Count)
        Assert.Equal(lobjSideBySide(0).Top, lobjSideBySide(1).Top)
        Assert.NotEqual(lobjSideBySide(0).Left, lobjSideBySide(1).Left)
        Assert.Equal(lobjStacked(0).Left, lobjStacked(1).Left)
        Assert.NotEqual(lobjStacked(0).Top, lobjStacked(1).Top)
        Assert.True(lobjStacked(0).Width > lobjSideBySide(0).Width)
    End Sub

    ' The performance monitor that one About window opened is brought forward, not opened again,
    ' from a later About window.
    <Fact>
    Public Sub AboutOpensThePerformanceMonitorOnlyOnce()
        Dim lintStep As Integer
        Dim lintMonitors As Integer
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(m, t)
                    Select Case lintStep
                        Case 0, 2
                            Ribbon(m, "mntAbout_Click") : lintStep += 1
                        Case 1, 3
                            Dim lobjAbout As frmAbout = Application.OpenForms.OfType(Of frmAbout)().FirstOrDefault(Function(f) f.Visible)
                            If lobjAbout IsNot Nothing Then
                                GetType(frmAbout).GetMethod("lblPerformanceMonitor_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjAbout, New Object() {lobjAbout.lblPerformanceMonitor, EventArgs.Empty})
                                lintStep += 1
                            End If
                        Case 4
                            lintMonitors = Application.OpenForms.OfType(Of frmPerfMon)().Count()
                            Return True
                    End Select
                    Return False
                End Function)
        End Using
        Assert.Equal(4, lintStep)
        Assert.Equal(1, lintMonitors)
    End Sub

    ''' <summary>
    ''' The user's job: ticks "save window layout" in the user settings and saves them (the message
    ''' that they were saved answered), then does the rest; the window is cancelled if it has not
    ''' closed after 30 seconds (the rest is then not done).
    ''' </summary>
    Private Shared Function KeepWindowPlaces(ByVal pobjThen As Action(Of frmMDI)) As Func(Of frmMDI, List(Of String), Boolean)
        Dim lintStep, lintTicks As Integer
        Return Function(m, t)
                   Dim lobjSettings As frmUserSettings = ProgramRun.Open(Of frmUserSettings)()
                   Dim lobjQuestion As Form = ProgramRun.Question()
                   If lobjQuestion IsNot Nothing AndAlso lobjQuestion IsNot lobjSettings Then
                       ProgramRun.Answer(lobjQuestion)
                   ElseIf lintStep = 0 Then
                       Ribbon(m, "mntUserSettings_Click") : lintStep = 1
                   ElseIf lintStep = 1 AndAlso lobjSettings IsNot Nothing Then
                       lobjSettings.chkSaveWindowLayout.Checked = True
                       lobjSettings.txtmaxqty.Text = "10000"
                       lobjSettings.txtOrderValue.Text = "100000"
                       lobjSettings.txtInterestRate.Text = "7"
                       lobjSettings.txtDividendRate.Text = "1"
                       lobjSettings.BeginInvoke(New System.Action(AddressOf lobjSettings.butOK.PerformClick)) : lintStep = 2
                   ElseIf lintStep = 2 AndAlso lobjSettings IsNot Nothing Then
                       lintTicks += 1
                       If lintTicks = 300 Then lobjSettings.BeginInvoke(New System.Action(AddressOf lobjSettings.butCancel.PerformClick)) : lintStep = 3
                   ElseIf lintStep = 2 Then
                       pobjThen(m)
                       Return True
                   ElseIf lintStep = 3 AndAlso lobjSettings Is Nothing Then
                       Return True
                   End If
                   Return False
               End Function
    End Function

    ' A user who logs in after another, both keeping their window places, gets his own places: the
    ' order book that DEMO moved does not open where DEMO left it when ADMIN logs in next (each
    ' session's settings database closed before it and after the last, as the log out closes it).
    <Fact>
    Public Sub TheNextUserDoesNotGetTheWindowPlacesOfTheUserBefore()
        Dim lobjMoved As New Drawing.Point(37, 41)
        Dim lintSaved As Integer
        Dim lblnKept As Boolean
        Dim lobjNextPlace As Drawing.Point
        Dim lobjSessions As New List(Of Tuple(Of String, String, Func(Of frmMDI, List(Of String), Boolean))) From {
            Tuple.Create("ADMIN", "admin123", KeepWindowPlaces(Sub(m) lintSaved += 1)),
            Tuple.Create("DEMO", "demo123", KeepWindowPlaces(Sub(m)
                                                                 lintSaved += 1
                                                                 m.mntOrders_Click()
                                                                 큕.Globals.gfrmOrders.Location = lobjMoved
                                                                 큕.Globals.gfrmOrders.Hide()
                                                                 lblnKept = GUI.FormDetails.WindowsLocationAndSize.Values.Cast(Of GUI.WindowLocationAndSize)().Any(Function(w) w.Location = lobjMoved)
                                                             End Sub)),
            Tuple.Create("ADMIN", "admin123", New Func(Of frmMDI, List(Of String), Boolean)(Function(m, t)
                                                                                                 lobjNextPlace = 큕.Globals.gfrmOrders.Location
                                                                                                 Return True
                                                                                             End Function))}
        Using New ProgramRun.StandInSetup()
            For Each lobjSession In lobjSessions
                If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then gobjSQLLiteUserScreenFieldsCon.Close()
                ProgramRun.LogIn(lobjSession.Item1, lobjSession.Item2, False, lobjSession.Item3)
            Next
            If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then gobjSQLLiteUserScreenFieldsCon.Close()
        End Using
        Assert.Equal(2, lintSaved)
        Assert.True(lblnKept)
        Assert.NotEqual(lobjMoved, lobjNextPlace)
    End Sub

End Class
