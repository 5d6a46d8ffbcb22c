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

End Class
