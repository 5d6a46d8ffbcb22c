''' <summary>
''' Members that the files of frmAdminMessages use and no file declares.
''' </summary>
Partial Public Class frmAdminMessages

    Friend Const ADMIN_MESSAGE As String = "ADMIN_MESSAGE"

    Friend AdminMessagesForm As Object

    Friend AdminMessageSuccesFullysaved As Object

    Friend AdminMsgIDNotSelectedErrorMessage As Object

    Friend Const ALL_GROUP As String = "ALL_GROUP"

    Friend AllGroups As Object

    Friend EmptyString As Object

    Friend escape As Object

    Friend Escape2 As Object

    Friend LoggedUserDetails As Object

    Friend MessageReceived As Object

    Friend MessageReceivedAppend As Object

    Friend SaveFileErrormessage As Object

    Friend Const SEMICOLON As String = "SEMICOLON"

    Friend SendAdminMsgFailure As Object

    Friend Sub SetBackOfficeID(ByVal ParamArray args() As Object)
    End Sub

    Friend SingleGroups As Object

    Friend WarningUserIDCannnotSendMsg As Object

End Class
