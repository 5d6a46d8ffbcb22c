''' <summary>
''' Members that the files of NewTemporaryMW use and no file declares.
''' </summary>
Partial Class NewTemporaryMW

    Friend Const MDIMain As String = "MDIMain"

    Friend Const MyOwnerName As String = "MyOwnerName"

    Friend NotInheritable Class MyUser
        Public Const UserId As String = "UserId"
    End Class

End Class
