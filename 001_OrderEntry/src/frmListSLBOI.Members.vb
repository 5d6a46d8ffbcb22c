''' <summary>
''' Members that the files of frmListSLBOI use and no file declares.
''' </summary>
Partial Class frmListSLBOI

    Friend cFastradeController As Object

    Friend NotInheritable Class SharedConstants
        Public Const General As String = "General"
        Public Const TransactionCode_Str As String = "TransactionCode_Str"
    End Class

End Class
