''' <summary>
''' Members that the files of NewTemporaryMW use and no file declares.
''' </summary>
Partial Class NewTemporaryMW

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property MDIMain As Object
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend Const MyOwnerName As String = "MyOwnerName"

    Friend NotInheritable Class MyUser
        Public Const UserId As String = "UserId"
    End Class

    ''' <summary>The user's own database, which the window opens to keep the temporary watch.</summary>
    Private LocalDb As Finisar.SQLite.SQLiteConnection

End Class
