''' <summary>
''' Members that the files of frmModifyTrade use and no file declares.
''' </summary>
Partial Public Class frmModifyTrade

    Friend Shared Function CreateServletUrl_SendMessage(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' These Object fields are Shared, so every frmModifyTrade window sees the same value, and each
    ''' holds Nothing until something assigns it.
    ''' </summary>
    Friend Shared IC_GDB As Object

    ''' <summary>
    ''' Each string constant here holds its own name as its value, so any text compared with it must
    ''' match that name exactly.
    ''' </summary>
    Friend Const LABEL_INFO As String = "LABEL_INFO"

    Friend Const NUM_0 As String = "NUM_0"

    Friend Const NUM_1 As String = "NUM_1"

    Friend Const NUM_2 As String = "NUM_2"

    Friend Const NUM_3 As String = "NUM_3"

    Friend Shared objLoginDetails As Object

    Friend Const SERVLET_PARAM_GLOBAL_ID As String = "SERVLET_PARAM_GLOBAL_ID"

    Friend Shared SysDB As Object

    Friend Const TAG_RECORD_START As String = "TAG_RECORD_START"

    Friend Shared TradeDB As Object

    Friend Shared WindowAccessManager As Object

End Class
