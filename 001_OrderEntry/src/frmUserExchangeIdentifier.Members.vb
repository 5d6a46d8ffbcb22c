''' <summary>
''' Members that the files of frmUserExchangeIdentifier use and no file declares.
''' </summary>
Partial Public Class frmUserExchangeIdentifier

    Friend DefaultExchange As Object

    Friend Const IS_FOW As String = "IS_FOW"

    Friend isMDI As Object

    Friend Sub ResizeForm(ByVal ParamArray args() As Object)
    End Sub

    Friend UtilityEMS As Object

End Class
