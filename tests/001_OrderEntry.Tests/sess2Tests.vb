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

End Class
