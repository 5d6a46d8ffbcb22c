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

    ''' <summary>The session's login details.</summary>
    Friend ReadOnly Property MyUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        End Get
    End Property

    ''' <summary>The user's own database, which the window opens to keep the temporary watch.</summary>
    Private LocalDb As Finisar.SQLite.SQLiteConnection

End Class
