''' <summary>
''' Members that the files of frmBankAccount use and no file declares.
''' </summary>
Partial Public Class frmBankAccount

    Friend NotInheritable Class SystemConfig
        Public Const MDI_ENABLED As String = "MDI_ENABLED"
    End Class

End Class
