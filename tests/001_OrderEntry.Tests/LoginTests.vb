Imports Xunit

''' <summary>
''' The login through the program's own start (modStartUp.Main): the main window's load opens the
''' login, whose login button sends the login to the stand-in trading server.
''' </summary>
Public Class LoginTests

    ' A good login (the login id upper-cased) fills the login details that the program keeps with
    ' what the server gave: the user's id and name and the login key of the session.
    <Fact>
    Public Sub AGoodLoginFillsTheLoginDetails()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("demo", "demo123", False)
            Dim lobjDetails As Utilities.UtilitiesHelper.UtilityLoginDetails = 큕.Globals.gobjLoginDetails
            Assert.True(lobjDetails.LoginDone)
            Assert.Equal("DEMO", lobjDetails.UserLoginId)
            Assert.Equal(1001L, lobjDetails.UserId)
            Assert.Equal("DEMO", lobjDetails.UserFirstName)
            Assert.Equal(32, lobjDetails.LoginKeyValue.Length)
        End Using
    End Sub

    ' A wrong password is refused with the server's own message, shown over the login.
    <Fact>
    Public Sub AWrongPasswordIsRefusedWithTheServersMessage()
        Using New ProgramRun.StandInSetup()
            Dim lobjTexts As List(Of String) = ProgramRun.LogIn("DEMO", "wrong", True)
            Assert.Single(lobjTexts)
            Assert.Contains("Invalid login id or password", lobjTexts(0))
        End Using
    End Sub

    ' An empty login id is caught by the login's own check before anything is sent.
    <Fact>
    Public Sub AnEmptyLoginIdIsCaughtByTheForm()
        Using New ProgramRun.StandInSetup()
            Dim lobjTexts As List(Of String) = ProgramRun.LogIn("", "demo123", True)
            Assert.Single(lobjTexts)
            Assert.Contains(Constants.StringTable.MsgEnterLoginId, lobjTexts(0))
        End Using
    End Sub

    ' The connection settings window, opened as the start and the login open it, saves the values
    ' typed with a proxy of this machine (127.0.0.1, octets of zero) on a port above 32767, and the
    ' next start reads them.
    <Fact>
    Public Sub TheConnectionSettingsSaveAProxyOfThisMachineOnAHighPort()
        Using New ProgramRun.StandInSetup()
            Dim lobjTexts As New List(Of String)
            Dim lblnOpened, lblnPressed As Boolean
            Dim lintWaited As Integer
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjRead)
                    Dim lobjWindow As frmSetConnection = ProgramRun.Open(Of frmSetConnection)()
                    Dim lobjOther As System.Windows.Forms.Form = ProgramRun.Question()
                    If Not lblnOpened Then
                        lblnOpened = True
                        pobjMain.BeginInvoke(New System.Action(Sub() Call New frmSetConnection().ShowDialog()))
                    ElseIf lobjOther IsNot Nothing AndAlso lobjOther IsNot lobjWindow Then
                        ' A refusal of the save is read and the window cancelled.
                        lobjTexts.Add(String.Join(" ", ProgramRun.Texts(lobjOther)))
                        lobjOther.Close()
                        If lobjWindow IsNot Nothing Then lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnCancel.PerformClick))
                    ElseIf lobjWindow Is Nothing Then
                        Return lblnPressed
                    ElseIf Not lblnPressed Then
                        lblnPressed = True
                        lobjWindow.txtMainServerIP1.Text = "127.0.0.1:18080/" : lobjWindow.txtInteractiveIP1.Text = "127.0.0.1:18080" : lobjWindow.txtServerIP1.Text = "127.0.0.1:18080"
                        lobjWindow.txtProxyServerIP1.Text = "127" : lobjWindow.txtProxyServerIP2.Text = "0" : lobjWindow.txtProxyServerIP3.Text = "0" : lobjWindow.txtProxyServerIP4.Text = "1"
                        lobjWindow.txtProxyServerPort.Text = "40000" : lobjWindow.txtProxyUser.Text = "proxy" : lobjWindow.txtProxyPassword.Text = "proxy123"
                        lobjWindow.txtFTPServerIp.Text = "127.0.0.1:18021" : lobjWindow.txtFTPUserName.Text = "masters" : lobjWindow.txtFTPPassword.Text = "masters"
                        lobjWindow.txtLockDownTime.Text = "30" : lobjWindow.txtHTTPTimeOut.Text = "60"
                        lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnSave.PerformClick))
                    Else
                        ' A save that failed (the failure is logged) leaves the window open.
                        lintWaited += 1
                        If lintWaited = 50 Then lobjWindow.btnCancel.PerformClick()
                    End If
                    Return False
                End Function)
            Assert.Empty(lobjTexts)
            Dim lobjSaved As New ConnSettings()
            lobjSaved.ReadSettings(gstrCurrSettingsFile)
            Assert.Equal("127.0.0.1", lobjSaved.ProxyServer)
            Assert.Equal(40000, lobjSaved.ProxyPort)
        End Using
    End Sub

End Class
