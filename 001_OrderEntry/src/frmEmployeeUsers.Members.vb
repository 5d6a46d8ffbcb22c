''' <summary>
''' Members that the files of frmEmployeeUsers use and no file declares.
''' </summary>
Partial Public Class frmEmployeeUsers

    Friend Shared LoginMsg010 As Object

    Friend Shared LoginMsg011 As Object

    Friend Shared LoginMsg013 As Object

    Friend Shared LoginMSg014 As Object

    Friend Shared LoginMSg015 As Object

    Friend Shared LoginMsg016 As Object

    Friend Shared LoginMSg017 As Object

    Friend Shared LoginMSg044 As Object

    Friend Shared LoginMsg1 As Object

    Friend Shared LoginMsg10 As Object

    Friend Shared LoginMsg12 As Object

    Friend Shared LoginMsg4 As Object

    Friend Shared LoginMsg6 As Object

    Friend Shared LoginMsg7 As Object

    Friend Shared LoginMsg8 As Object

    Friend Shared LoginMsg9 As Object

    Friend Shared LoginMsgJ2 As Object

    Friend Shared LoginMsgJ3 As Object

    ''' <summary>A user in the screen's user lists (the group users screen's user item).</summary>
    Friend Class strUSER
        Inherits frmGroupUsers.RemoveSubUserGroup

        Public Sub New(ByVal pstrId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrLoginID As String, ByVal pstrBackOfficeID As String)
            MyBase.New(pstrId, pstrFirstName, pstrLastName, pstrLoginID, pstrBackOfficeID)
        End Sub
    End Class

End Class
