''' <summary>
''' Members that the files of frmFloatingOrder use and no file declares.
''' </summary>
Partial Class frmFloatingOrder

    Friend Sub BringMainWindowToFront(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub BringWindowToFront(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend mblnIsLiteIntegrated As Boolean

    Friend mblnIsProIntegrated As Boolean

    Friend mblnPopShow As Boolean

    Friend mblnSystemInfo As Boolean

    Friend mstrActiveWindow As String = String.Empty

    Friend objConfig As Object

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property objMDImain As Object
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend WithEvents objSnapQuoteWindow As New GUI.cmpTextbox

    ''' <summary>The login's user configuration: the signed-in user's details.</summary>
    Friend ReadOnly Property objUserConfiguration As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The user's screen-fields database, where the window's place is kept.</summary>
    Friend ReadOnly Property objUserWindowSettings As Finisar.SQLite.SQLiteConnection
        Get
            Return gobjSQLLiteUserScreenFieldsCon
        End Get
    End Property

End Class
