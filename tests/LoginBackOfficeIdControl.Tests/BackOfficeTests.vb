Imports LoginBackOfficeIdControl
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class BackOfficeTests

    Private Shared Function Client(ByVal plngUserId As Long) As UserDetails
        Dim lobjClient As New UserDetails()
        lobjClient.UserId = plngUserId
        Return lobjClient
    End Function

    Private Shared Function Details() As UtilityLoginDetails
        Dim lobjDetails As New UtilityLoginDetails()
        lobjDetails.SubUserIds = New String() {"11", "12", "13"}
        lobjDetails.SubUserLoginIds = New String() {"ANNA", "BORIS", "CARL"}
        lobjDetails.SubUserBackOfficeIds = New String() {"BO-A", "BO-B", "BO-C"}
        lobjDetails.InstitutionalClients = New UserDetails() {Client(12)}
        Return lobjDetails
    End Function

    ' An order screen shows a client by back-office id or login id: the box matches it to the
    ' sub-user, tells the screen once, and hands on that user's ids; text that matches no user is
    ' handed on as typed, with no user detail, which is how the screens tell the two apart.
    <Fact>
    Public Sub AClientShownByLoginIdGivesItsBackOfficeIdLoginIdAndUserId()
        Dim lobjBox As New BackOffice()
        lobjBox.LoginDetails = Details()
        Dim lintChanges As Integer = 0
        AddHandler lobjBox.BackOfficeIdChanged, Sub() lintChanges += 1

        lobjBox.SetTxtBackOfficeId = "boris"
        Assert.Equal(1, lintChanges)
        Assert.Equal("BO-B", lobjBox.SubUserBackOfficeId)
        Assert.Equal("BORIS", lobjBox.SubUserLoginId)
        Assert.Equal(12L, lobjBox.SubSelectedUserID)
        Assert.Equal("BO-B", lobjBox.SubUserDetail)

        lobjBox.SetTxtBackOfficeId = "PRO1"
        Assert.Equal(2, lintChanges)
        Assert.Equal("PRO1", lobjBox.SubUserBackOfficeId)
        Assert.Equal("PRO1", lobjBox.SubUserLoginId)
        Assert.Equal(0L, lobjBox.SubSelectedUserID)
        Assert.NotEqual(lobjBox.MyTextData, lobjBox.SubUserDetail)
    End Sub

    ' Institutional-client screens list only those clients, and the order screens find them by
    ' back-office id in User.mobjInstClient.
    <Fact>
    Public Sub InstitutionalClientsAreFoundByBackOfficeId()
        Dim lobjBox As New BackOffice()
        lobjBox.SearchInstitutionalClientsOnly = True
        lobjBox.LoginDetails = Details()
        lobjBox.SetTxtBackOfficeId = "BO-A"
        Assert.Equal(0L, lobjBox.SubSelectedUserID)
        lobjBox.SetTxtBackOfficeId = "BO-B"
        Assert.Equal(12L, lobjBox.SubSelectedUserID)

        User.LoginDetails = Details()
        Assert.True(User.mobjInstClient.Contains("BO-B"))
        Assert.False(User.mobjInstClient.Contains("BO-A"))
    End Sub

End Class
