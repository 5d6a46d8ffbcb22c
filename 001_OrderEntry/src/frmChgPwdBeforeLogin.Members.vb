''' <summary>
''' Members that the files of frmChgPwdBeforeLogin use and no file declares.
''' </summary>
Partial Public Class frmChgPwdBeforeLogin

    ''' <summary>
    ''' This field is Shared and typed Object, so it starts as Nothing and one value serves every
    ''' instance.
    ''' </summary>
    Friend Shared gSecurityFlag As Object

    Friend Shared Sub PublishException(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' Each message key's text is its own name, so callers compare or look it up by that name.
    ''' </summary>
    Friend NotInheritable Class MessageConst
        Public Const EMPTY_COFIRM_PASSWORD As String = "EMPTY_COFIRM_PASSWORD"
        Public Const EMPTY_PASSWORD As String = "EMPTY_PASSWORD"
        Public Const INVALID_PASSWORD As String = "INVALID_PASSWORD"
        Public Const INVALID_PASSWORD_VALIDATION As String = "INVALID_PASSWORD_VALIDATION"
        Public Const MISMATCH_PASSWORD As String = "MISMATCH_PASSWORD"
    End Class

End Class
