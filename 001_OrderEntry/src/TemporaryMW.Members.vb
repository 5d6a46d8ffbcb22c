''' <summary>
''' Members that the files of TemporaryMW use and no file declares.
''' </summary>
Partial Public Class TemporaryMW

    ''' <summary>
    ''' The session as the temporary watch reads it: the user's own database (opened by
    ''' LocalDbUtility.OpenUserSpecificDatabase), the signed-in user, the main window and the
    ''' title of its messages.
    ''' </summary>
    Private NotInheritable Class General
        Public Shared m_objUserDbConnection As Finisar.SQLite.SQLiteConnection
        Public Shared ReadOnly Property m_objUserInformationCollection As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            End Get
        End Property
        Public Shared ReadOnly Property g_objMainForm As Form
            Get
                Return gfrmMDIMain
            End Get
        End Property
        Public Shared ReadOnly Property g_strApplicationTitle As String
            Get
                Return Application.ProductName
            End Get
        End Property
    End Class

End Class
