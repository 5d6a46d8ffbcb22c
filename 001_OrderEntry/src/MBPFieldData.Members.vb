''' <summary>
''' Members that the files of MBPFieldData use and no file declares.
''' </summary>
Partial Class MBPFieldData

    Friend NotInheritable Class SharedConstants
        Public Shared STR_blank As Object
    End Class

End Class
