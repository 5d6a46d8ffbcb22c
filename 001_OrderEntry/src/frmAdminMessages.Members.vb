''' <summary>
''' Members that the files of frmAdminMessages use and no file declares.
''' </summary>
Partial Public Class frmAdminMessages

    ''' <summary>
    ''' Each of the three string constants in this class holds its own name as its text.
    ''' </summary>
    Friend Const ADMIN_MESSAGE As String = "ADMIN_MESSAGE"

    ''' <summary>
    ''' The shared fields typed Object have no initializer, so each reads Nothing until code assigns
    ''' it. Because they are Shared, every instance of the form sees the same value.
    ''' </summary>
    Friend Shared AdminMessagesForm As Object

    Friend Shared AdminMessageSuccesFullysaved As Object

    Friend Shared AdminMsgIDNotSelectedErrorMessage As Object

    Friend Const ALL_GROUP As String = "ALL_GROUP"

    Friend Shared AllGroups As Object

    Friend Shared EmptyString As Object

    Friend Shared escape As Object

    Friend Shared Escape2 As Object

    Friend Shared LoggedUserDetails As Object

    Friend Shared MessageReceived As Object

    Friend Shared MessageReceivedAppend As Object

    Friend Shared SaveFileErrormessage As Object

    Friend Const SEMICOLON As String = "SEMICOLON"

    Friend Shared SendAdminMsgFailure As Object

    Friend Shared Sub SetBackOfficeID(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared SingleGroups As Object

    Friend Shared WarningUserIDCannnotSendMsg As Object

End Class
