''' <summary>
''' Members that the files of DefaultOrderSettingsSqlite use and no file declares.
''' </summary>
Partial Class DefaultOrderSettingsSqlite

    Friend Shared SQLITE As Object

    Friend NotInheritable Class UserInfo
        Public Const UserId As String = "UserId"
    End Class

End Class
