''' <summary>
''' Members that the files of frmUserDeposit use and no file declares.
''' </summary>
Partial Public Class frmUserDeposit

    Friend CBOxcategory1 As Object

    Friend CBOxExchangeSegent1 As Object

    Friend CommonPickUpList As Object

    Friend ctlBackOffice As Object

    Friend Sub DisplayStatusCheckBox(ByVal ParamArray args() As Object)
    End Sub

    Friend EnumPopulate As Object

    Friend Const GC_MINUS As String = "GC_MINUS"

    Friend Const GI_MSG_X_MUST_BE_LESS_THAN As String = "GI_MSG_X_MUST_BE_LESS_THAN"

    Friend Sub InitializeDepositControls(ByVal ParamArray args() As Object)
    End Sub

    Friend Language As Object

    Friend Sub onResponseReturned(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub PopulateDisplay(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetFontAndBackground(ByVal ParamArray args() As Object)
    End Sub

    Friend TxtBackOfficeClientId As Object

    Friend UiText As Object

    Friend Sub UpdateButtonState(ByVal ParamArray args() As Object)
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
