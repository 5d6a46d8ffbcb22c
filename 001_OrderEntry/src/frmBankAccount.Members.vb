''' <summary>
''' Members that the files of frmBankAccount use and no file declares.
''' </summary>
Partial Public Class frmBankAccount

    Friend NotInheritable Class SystemConfig
        Public Const MDI_ENABLED As String = "MDI_ENABLED"
    End Class

    ''' <summary>The screen's message texts and title (placeholders made from each name).</summary>
    Friend NotInheritable Class dictionary
        Public Const itemvalue As String = "itemvalue"
        Public Const SYSTEM_ERROR_CONNECTION As String = "SYSTEM_ERROR_CONNECTION"
        Public Const INPUT_REQUIRE_ACCOUNTNUMBER As String = "INPUT_REQUIRE_ACCOUNTNUMBER"
    End Class

End Class
