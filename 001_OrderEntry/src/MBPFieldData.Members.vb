''' <summary>
''' Members that the files of MBPFieldData use and no file declares.
''' </summary>
Partial Class MBPFieldData

    Friend NotInheritable Class SharedConstants
        Public Const STR_blank As String = ""
    End Class

End Class
