''' <summary>
''' Members that the files of frmUserDeposit use and no file declares.
''' </summary>
Partial Public Class frmUserDeposit

    Friend Shared CBOxcategory1 As Object

    Friend Shared CBOxExchangeSegent1 As Object

    Friend Shared CommonPickUpList As Object

    Friend Shared ctlBackOffice As Object

    Friend Shared Sub DisplayStatusCheckBox(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared EnumPopulate As Object

    Friend Const GC_MINUS As String = "GC_MINUS"

    Friend Const GI_MSG_X_MUST_BE_LESS_THAN As String = "GI_MSG_X_MUST_BE_LESS_THAN"

    Friend Shared Sub InitializeDepositControls(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Language As Object

    Friend Shared Sub onResponseReturned(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Shared Sub PopulateDisplay(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetFontAndBackground(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared TxtBackOfficeClientId As Object

    Friend Shared UiText As Object

    Friend Shared Sub UpdateButtonState(ByVal ParamArray args() As Object)
    End Sub

    Friend Const ZERO_STATIC_VALUE As String = "ZERO_STATIC_VALUE"

    Friend NotInheritable Class ConUtils
        Public Const NOOBJECT As String = "NOOBJECT"
        Public Const PIPE As String = "PIPE"
        Public Const PIPEANDPIPE As String = "PIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        Public Const SPACE As String = "SPACE"
        Public Const ZEROES As String = "ZEROES"
    End Class

    Friend NotInheritable Class RowState
        Public Const NOCHANGE As String = "NOCHANGE"
    End Class

End Class
