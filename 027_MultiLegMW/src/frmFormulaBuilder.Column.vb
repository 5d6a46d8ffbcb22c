Partial Class frmFormulaBuilder
    Partial Public Structure Column
        ''' <summary>The option type of a call, as the broadcast sends it and as it is spelt out.</summary>
        Public Const CALLPUT_DATA_CONST As String = "CE"
        Public Const CALLPUT_ENGLISH_CONST As String = "CALL"
    End Structure
End Class
