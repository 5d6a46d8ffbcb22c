''' <summary>
''' Members that the files of frmUserExchangeIdentifier use and no file declares.
''' </summary>
Partial Public Class frmUserExchangeIdentifier

    Friend Shared DefaultExchange As Object

    Friend Const IS_FOW As String = "IS_FOW"

    Friend Shared isMDI As Object

    Friend Shared Sub ResizeForm(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared UtilityEMS As Object

End Class
