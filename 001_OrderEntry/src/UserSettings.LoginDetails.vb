''' <summary>
''' The signed-in user as the order entry reads it from UserSettings: id, session key and
''' back-office id of the login, and the title of the order entry's messages.
''' </summary>
Partial Public Class UserSettings

    Public Shared ReadOnly Property UserId As Long
        Get
            Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.UserId
        End Get
    End Property

    Public Shared ReadOnly Property LoginKeyValue As String
        Get
            Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginKeyValue
        End Get
    End Property

    Public Shared Function GetBackOfficeId() As String
        Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.UserBackOfficeId
    End Function

    ''' <summary>Whether the user places orders for clients of his own (has sub users).</summary>
    Public Shared Function IsUserBroker() As Boolean
        Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.HasSubUsers
    End Function

    Public Shared Function DisplayMessage() As String
        Return Application.ProductName
    End Function

End Class
